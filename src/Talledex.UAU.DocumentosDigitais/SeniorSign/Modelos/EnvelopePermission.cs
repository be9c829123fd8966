using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Access entry for a user or group on an envelope and its documents.
    /// </summary>
    [DataContract()]
    public class EnvelopePermission
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public EnvelopePermission() { }

        /// <param name="subject">Sujeito onde terá acesso</param>
        /// <param name="type">Tipo do sujeito, onde terá acesso - enum SubjectType</param>
        /// <param name="isUserBlocked">Bloqueado?</param>
        /// Passa todos os campos que teram acesso (usuario ou grupo) ao envelope e seus documentos, isso na criação do envelope
        public EnvelopePermission(string subject, SubjectType type, bool isUserBlocked)
        {
            // A Type equal to SubjectType's zero member, or an IsUserBlocked of false, is not
            // written to the JSON.
            Subject = subject;
            Type = type;
            IsUserBlocked = isUserBlocked;
        }

        /// <summary>
        /// Sujeito onde terá acesso
        /// </summary>
        [DataMember(Name = "subject", EmitDefaultValue = false)]
        public string Subject { get; set; }

        /// <summary>
        /// Tipo do sujeito, onde terá acesso - enum SubjectType
        /// </summary>
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public SubjectType Type { get; set; }

        /// <summary>
        /// Bloqueado?
        /// </summary>
        [DataMember(Name = "isUserBlocked", EmitDefaultValue = false)]
        public bool IsUserBlocked { get; set; }
    }
}
