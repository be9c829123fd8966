/*
 * Names an envelope to cancel and the reason for cancelling it, both as string members left out
 * when null.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    [DataContract()]
    public class EnvelopeToCancel
    {
        public EnvelopeToCancel() { }

        /// <summary>
        /// Stores both values unchecked, so an empty or null reason is kept as given.
        /// </summary>
        public EnvelopeToCancel(string envelopeId, string reason)
        {
            EnvelopeId = envelopeId;
            Reason = reason;
        }

        /// <summary>
        /// Id da envelope
        /// </summary>
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }

        /// <summary>
        /// Motivo do cancelamento
        /// </summary>
        [DataMember(Name = "reason", EmitDefaultValue = false)]
        public string Reason { get; set; }
    }
}
