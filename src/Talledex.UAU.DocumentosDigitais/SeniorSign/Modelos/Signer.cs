using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// One signer of an envelope, as both sent and returned.
    /// </summary>
    [DataContract]
    public class Signer
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public Signer() { }

        /// <param name="name">Nome do signatário</param>
        /// <param name="email">Email do signatário</param>
        /// <param name="phoneNumber">Número do signatário, para mensagens via whatsapp ou sms</param>
        /// <param name="username">Login do signatário, aplicável somente para quando for um usuário da instância</param>
        /// <param name="signerStatus">Status do signatário</param>
        /// <param name="orderSign">Número no qual deve ser ordenado da assinatura do signatário</param>
        /// <param name="discriminator">Identificador único do signatário, deve ser utilizado um Guid</param>
        /// <param name="signerType">Tipo de assinatura que será utilizado</param>
        /// <param name="tokenType">Tipo de token para acesso no ambiente de assinatura</param>
        /// <param name="askGeolocation">Validação de Geolocalização</param>
        /// <param name="digitalCertificationType">Tipo de certificado</param>
        /// <param name="status">Status do signatário</param>
        /// <param name="communicationChannel">Canais de comunicação</param>
        public Signer(string name, string email, string phoneNumber, string username, string signerStatus, int orderSign,
            string discriminator, SignerType signerType, TokenType tokenType, AskGeolocationType askGeolocation, DigitalCertificationType digitalCertificationType, SignerStatus status, CommunicationChannel communicationChannel)
        {
            // There are two status fields. SignerStatus is a string under "signerStatus", and
            // Status is an enum under "status". Both are sent independently.
            Name = name;
            Email = email;
            PhoneNumber = phoneNumber;
            Username = username;
            SignerStatus = signerStatus;
            // An OrderSign of 0 is omitted. So a signer with order 0 and one with no order produce
            // the same JSON.
            OrderSign = orderSign;
            // The discriminator is written under the key "_discriminator", with a leading
            // underscore.
            Discriminator = discriminator;
            SignerType = signerType;
            TokenType = tokenType;
            AskGeolocation = askGeolocation;
            // The property DigitalCertificationType maps to "digitalCertificate". That is the same
            // key Envelope uses.
            DigitalCertificationType = digitalCertificationType;
            Status = status;
            // A null CommunicationChannel omits the whole "communicationChannel" object.
            CommunicationChannel = communicationChannel;
        }

        /// <summary>
        /// Nome do signatário
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Email do signatário
        /// </summary>
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string Email { get; set; }

        /// <summary>
        /// Número do signatário, para mensagens via whatsapp ou sms
        /// </summary>
        [DataMember(Name = "phoneNumber", EmitDefaultValue = false)]
        public string PhoneNumber { get; set; }

        /// <summary>
        /// Login do signatário, aplicável somente para quando for um usuário da instância
        /// </summary>
        [DataMember(Name = "username", EmitDefaultValue = false)]
        public string Username { get; set; }

        /// <summary>
        /// Status do signatário
        /// </summary>
        [DataMember(Name = "signerStatus", EmitDefaultValue = false)]
        public string SignerStatus { get; set; }

        /// <summary>
        /// Número no qual deve ser ordenado da assinatura do signatário
        /// </summary>
        [DataMember(Name = "orderSign", EmitDefaultValue = false)]
        public int OrderSign { get; set; }

        /// <summary>
        /// Identificador único do signatário, deve ser utilizado um Guid
        /// </summary>
        [DataMember(Name = "_discriminator", EmitDefaultValue = false)]
        public string Discriminator { get; set; }


        /// <summary>
        /// Tipo de assinatura que será utilizado
        /// </summary>
        [DataMember(Name = "signerType", EmitDefaultValue = false)]
        public SignerType SignerType { get; set; }

        /// <summary>
        /// Tipo de token para acesso no ambiente de assinatura
        /// </summary>
        [DataMember(Name = "tokenType", EmitDefaultValue = false)]
        public TokenType TokenType { get; set; }

        /// <summary>
        /// Validação de Geolocalização
        /// </summary>
        [DataMember(Name = "askGeolocation", EmitDefaultValue = false)]
        public AskGeolocationType AskGeolocation { get; set; }

        /// <summary>
        /// Tipo de certificado
        /// </summary>
        [DataMember(Name = "digitalCertificate", EmitDefaultValue = false)]
        public DigitalCertificationType DigitalCertificationType { get; set; }

        /// <summary>
        /// Status do signatário
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public SignerStatus Status { get; set; }

        /// <summary>
        /// Canais de comunicação
        /// </summary>
        [DataMember(Name = "communicationChannel", EmitDefaultValue = false)]
        public CommunicationChannel CommunicationChannel { get; set; }
    }
}
