using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Response holding the draft id. That id is what DraftToSign later sends to start the
    /// envelope.
    /// </summary>
    [DataContract]
    public class EnvelopeRascunhoId
    {

        /// <summary>
        /// Id do rascunho que deu origem ao envelope iniciada
        /// </summary>
        [DataMember(Name = "envelopeDraftId", EmitDefaultValue = false)]
        public string EnvelopeDraftId { get; set; }
    }
}
