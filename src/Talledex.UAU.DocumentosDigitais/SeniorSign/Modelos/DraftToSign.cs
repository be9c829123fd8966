/*
 * Pairs a draft envelope id with two notification flags, notifyUser and sendEmail.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    [DataContract]
    public class DraftToSign
    {
        public DraftToSign() { }

        /// <summary>
        /// Stores the arguments as given. Because both flags use EmitDefaultValue = false, passing
        /// false leaves that member out of the serialized data instead of sending false.
        /// </summary>
        public DraftToSign(string envelopeDraftId, bool notifyUser, bool sendEmail)
        {
            EnvelopeDraftId = envelopeDraftId;
            NotifyUser = notifyUser;
            SendEmail = sendEmail;
        }

        [DataMember(Name = "envelopeDraftId", EmitDefaultValue = false)]
        public string EnvelopeDraftId { get; set; }

        [DataMember(Name = "notifyUser", EmitDefaultValue = false)]
        public bool NotifyUser { get; set; }

        [DataMember(Name = "sendEmail", EmitDefaultValue = false)]
        public bool SendEmail { get; set; }
    }
}
