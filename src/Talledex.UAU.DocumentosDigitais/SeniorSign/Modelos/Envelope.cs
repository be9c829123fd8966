using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Request body that creates or updates an envelope.
    /// </summary>
    [DataContract]
    public class Envelope
    {
        /// <summary>
        /// Parameterless constructor. SendEmail and NotifyUser can only be set through properties,
        /// since the other constructor leaves them false.
        /// </summary>
        public Envelope() { }

        /// <param name="envelopeDraftId">Id do envelope rascunho</param>
        /// <param name="name">Nome do envelope</param>
        /// <param name="instructionsToSigner">Instruções para os signatarios</param>
        /// <param name="documentsVersions">Lista com os Ids dos documentos do envelope</param>
        /// <param name="daysToNotify">Dias para notificação aos assinantes</param>
        /// <param name="daysToExpire">Dias para o envelope expirar (enum SigningModeType)</param>
        /// <param name="mandatoryView">Se o usuario é obrigado a visualizar o documento</param>
        /// <param name="askGeolocation">Pedir geolocalização - enum AskGeolocationType</param>
        /// <param name="signers">Signatários do envelope</param>
        /// <param name="conectors">Conectores</param>
        /// <param name="permissions">Permissões de visibilidade</param>
        /// <param name="notificateAuthor">Se deve notificar o criador do envelope pelo processo</param>
        /// <param name="digitalCertification">Se a assinatura e o certificado devem ser digitais</param>
        public Envelope(string envelopeDraftId, string name, string instructionsToSigner, List<string> documentsVersions, int daysToNotify, int daysToExpire, bool mandatoryView, AskGeolocationType askGeolocation,
            List<Signer> signers, List<Conector> conectors, List<EnvelopePermission> permissions, bool notificateAuthor, DigitalCertificationType digitalCertification)
        {
            // The constructor never sets SendEmail or NotifyUser. Both stay false, so neither key
            // is emitted unless they are assigned afterwards.
            EnvelopeDraftId = envelopeDraftId; // tem que estar dentro da lista de documentsversiosn -> Id Envelope que gerou a segunda versão
            Name = name;
            InstructionsToSigner = instructionsToSigner;
            DocumentsVersions = documentsVersions;
            // A DaysToNotify or DaysToExpire of 0 is left out of the JSON, because
            // EmitDefaultValue is false. The service then applies its own handling for the missing
            // key.
            DaysToNotify = daysToNotify;
            DaysToExpire = daysToExpire;
            MandatoryView = mandatoryView;
            // An AskGeolocation or DigitalCertificate equal to its enum's zero member is not sent.
            AskGeolocation = askGeolocation;
            Signers = signers; // lista dos signatários
            // Null lists for signers, conectors or permissions are omitted, not sent as empty
            // arrays.
            Conectors = conectors; // Campos comuns entre VrCampos e Conector no UAU
            Permissions = permissions;
            NotificateAuthor = notificateAuthor;
            // The property DigitalCertificate is written under the key "digitalCertificate", while
            // the parameter is named digitalCertification.
            DigitalCertificate = digitalCertification;
        }

        /// <summary>
        /// Id do envelope rascunho
        /// </summary>
        [DataMember(Name = "envelopeDraftId", EmitDefaultValue = false)]
        public string EnvelopeDraftId { get; set; }

        /// <summary>
        /// Nome do envelope
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Instruções para os signatarios
        /// </summary>
        [DataMember(Name = "instructionsToSigner", EmitDefaultValue = false)]
        public string InstructionsToSigner { get; set; }

        /// <summary>
        /// Lista com os Ids dos documentos do envelope
        /// </summary>
        [DataMember(Name = "documentsVersions", EmitDefaultValue = false)]
        public List<string> DocumentsVersions { get; set; }

        /// <summary>
        /// Dias para notificação aos assinantes
        /// </summary>
        [DataMember(Name = "daysToNotify", EmitDefaultValue = false)]
        public int DaysToNotify { get; set; }

        /// <summary>
        /// Dias para o envelope expirar (enum SigningModeType)
        /// </summary>
        [DataMember(Name = "daysToExpire", EmitDefaultValue = false)]
        public int DaysToExpire { get; set; }

        /// <summary>
        /// Se o usuario é obrigado a visualizar o documento
        /// </summary>
        [DataMember(Name = "mandatoryView", EmitDefaultValue = false)]
        public bool MandatoryView { get; set; }

        /// <summary>
        /// Se deve notificar o criador do envelope pelo processo
        /// </summary>
        [DataMember(Name = "notificateAuthor", EmitDefaultValue = false)]
        public bool NotificateAuthor { get; set; }

        /// <summary>
        /// Deseja enviar e-mail notificando o signatario
        /// </summary>
        [DataMember(Name = "sendEmail", EmitDefaultValue = false)]
        public bool SendEmail { get; set; }

        /// <summary>
        /// Se deve notificar somente o usuario pelo processo
        /// </summary>
        [DataMember(Name = "notifyUser", EmitDefaultValue = false)]
        public bool NotifyUser { get; set; }

        /// <summary>
        /// Pedir geolocalização - enum AskGeolocationType
        /// </summary>
        [DataMember(Name = "askGeolocation", EmitDefaultValue = false)]
        public AskGeolocationType AskGeolocation { get; set; }

        /// <summary>
        /// Signatários do envelope
        /// </summary>
        [DataMember(Name = "signers", EmitDefaultValue = false)]
        public List<Signer> Signers { get; set; }

        /// <summary>
        /// Conectores
        /// </summary>
        [DataMember(Name = "conectors", EmitDefaultValue = false)]
        public List<Conector> Conectors { get; set; }

        /// <summary>
        /// Permissões de visibilidade
        /// </summary>
        [DataMember(Name = "permissions", EmitDefaultValue = false)]
        public List<EnvelopePermission> Permissions { get; set; }

        /// <summary>
        /// Se a assinatura e o certificado devem ser digitais
        /// </summary>
        [DataMember(Name = "digitalCertificate", EmitDefaultValue = false)]
        public DigitalCertificationType DigitalCertificate { get; set; }

    }
}
