/*
 * Wraps one result line: the typed conteudo, its linha number and its Retorno. Because
 * EmitDefaultValue is false, a linha of 0 or a default conteudo is left out when serialized.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using System.Runtime.Serialization;


namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    
    [DataContract]
    public class RetornoCerc<T> : IRetornoCerc
    {
        [DataMember(Name = "conteudo", EmitDefaultValue = false)]
        public T conteudo
        {
            get;
            set;
        }

        [DataMember(Name = "linha", EmitDefaultValue = false)]
        public int linha
        {
            get;
            set;
        }


        [DataMember(Name = "retorno", EmitDefaultValue = false)]
        public Retorno retorno
        {
            get;
            set;
        }

    }
}
