/*
 * Holds the id of a started envelope, read from the envelopeId member; a null id is omitted when
 * serialized.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    [DataContract]
    public class EnvelopeSentId
    {

        /// <summary>
        /// Id do envelope iniciado
        /// </summary>
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }
    }
}
