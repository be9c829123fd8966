/*
 * Binds one error as codigo and descricao; codigo is private, so outside code cannot read it,
 * while the data-contract serializer still binds it.
 */
using System.Runtime.Serialization;


namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    [DataContract]
    public class ErrosRetorno
    {
        [DataMember(Name = "codigo", EmitDefaultValue = false)]
        private string codigo
        {
            get;
            set;
        }

        [DataMember(Name = "descricao", EmitDefaultValue = false)]
        public string descricao
        {
            get;
            set;
        }
    }
}
