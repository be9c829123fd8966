/*
 * Holds the message block of a response: warnings, errors, a success ID and a certificate. Only
 * erros is public; avisos, IDSucesso and certificate are private data members, bound by the
 * data-contract serializer but unreadable from outside the class.
 */
using Talledex.UAU.RegistroRecebiveis.Modelos;
using System.Collections.Generic;
using System.Runtime.Serialization;


namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    [DataContract]
    public class MensagensRetorno
    {
        [DataMember(Name = "avisos", EmitDefaultValue = false)]
        private List<AvisosRetorno> avisos
        {
            get;
            set;
        }

        [DataMember(Name = "erros", EmitDefaultValue = false)]
        public List<ErrosRetorno> erros
        {
            get;
            set;
        }

        [DataMember(Name = "IDSucesso", EmitDefaultValue = false)]
        private string IDSucesso
        {
            get;
            set;
        }

        [DataMember(Name = "certificate", EmitDefaultValue = false)]
        private string certificate
        {
            get;
            set;
        }


    }
}
