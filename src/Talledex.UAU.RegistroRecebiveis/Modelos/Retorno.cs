/*
 * Describes a result's HTTP code, messages and reason. With EmitDefaultValue false, serializing a
 * codigoHttp of 0, or a null mensagens or razao, leaves that member out entirely.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;


namespace Talledex.UAU.RegistroRecebiveis.Modelos
{
    [DataContract]
    public class Retorno
    {
        [DataMember(Name = "codigoHttp", EmitDefaultValue = false)]
        public Int32 codigoHttp
        {
            get;
            set;
        }

        [DataMember(Name = "mensagens", EmitDefaultValue = false)]
        public List<MensagensRetorno> mensagens
        {
            get;
            set;
        }

        [DataMember(Name = "razao", EmitDefaultValue = false)]
        public string razao
        {
            get;
            set;
        }
    }
}
