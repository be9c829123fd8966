using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Request body asking for a signing link for one signer of one envelope.
    /// </summary>
    [DataContract]
    public class EnvelopeGenerateUrlToSign
    {
        /// <summary>
        /// A parameterless constructor lets serializers and callers build the object and fill
        /// properties later.
        /// </summary>
        public EnvelopeGenerateUrlToSign() { }

        /// <param name="envelopeId">Id da envelope</param>
        /// <param name="email">Assinante</param>
        public EnvelopeGenerateUrlToSign(string envelopeId, string email)
        {
            // A null envelopeId or email is dropped from the JSON, not sent as null, because
            // EmitDefaultValue is false.
            EnvelopeId = envelopeId;
            Email = email;
        }

        /// <summary>
        /// Id da envelope
        /// </summary>
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }

        /// <summary>
        /// Assinante
        /// </summary>
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string Email { get; set; } //campo do tipo e-mail ou login
    }
}
