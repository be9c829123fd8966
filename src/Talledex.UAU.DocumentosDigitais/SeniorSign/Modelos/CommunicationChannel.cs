using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Flags for the channels a signer is reached through. Several channels can be on at the same
    /// time.
    /// </summary>
    [DataContract()]
    public class CommunicationChannel
    {
        /// <summary>
        /// Parameterless constructor. All channels start false, so none of them is written to the
        /// JSON.
        /// </summary>
        public CommunicationChannel() { }

        /// <param name="email">Canal de comunicação via e-mail</param>
        /// <param name="platform">Canal de comunicação via plataforma</param>
        /// <param name="whatsapp">Canal de comunicação via whatsapp</param>
        /// <param name="sms">Canal de comunicação via sms</param>
        public CommunicationChannel(bool email, bool platform, bool whatsapp, bool sms)
        {
            // A channel set to false is never serialized, because EmitDefaultValue is false on
            // every flag. The service only ever sees keys that are true. For example, (true,
            // false, false, true) serializes to {"email":true,"sms":true}.
            Email = email;
            Platform = platform;
            Whatsapp = whatsapp;
            Sms = sms;
        }

        /// <summary>
        /// Canal de comunicação via e-mail
        /// </summary>
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public bool Email { get; set; }

        /// <summary>
        /// Canal de comunicação via plataforma
        /// </summary>
        [DataMember(Name = "platform", EmitDefaultValue = false)]
        public bool Platform { get; set; }

        /// <summary>
        /// Canal de comunicação via whatsapp
        /// </summary>
        [DataMember(Name = "whatsapp", EmitDefaultValue = false)]
        public bool Whatsapp { get; set; }

        /// <summary>
        /// Canal de comunicação via sms
        /// </summary>
        [DataMember(Name = "sms", EmitDefaultValue = false)]
        public bool Sms { get; set; }
    }
}
