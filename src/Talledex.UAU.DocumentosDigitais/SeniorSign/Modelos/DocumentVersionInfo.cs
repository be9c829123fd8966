using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// One version of a document, as the service reports it.
    /// </summary>
    [DataContract]
    public class DocumentVersionInfo
    {
        /// <summary>
        /// Parameterless constructor used by deserialization.
        /// </summary>
        public DocumentVersionInfo() {}

        /// <param name="id">Identificador único baseado no GUID</param>
        /// <param name="title">Nome do documento</param>
        /// <param name="mimeType">Informa se este documento é pdf, word, planilha ou imagem</param>
        /// <param name="versionName">Versão do documento</param>
        /// <param name="createdBy">Nome de quem criou</param>
        /// <param name="reviewer">Nome do aprovador</param>
        /// <param name="createdDate">Qual data criou</param>
        /// <param name="lastModifieDate">Última data modificada</param>
        /// <param name="status">Status do documento - enum DocumentStatus</param>
        /// <param name="signatureStatus">Status da assinatura do documento - enum SignatureStatus</param>
        /// <param name="path">Path do documento - lista com os status de um documento</param>
        public DocumentVersionInfo(string id, string title, string mimeType, string versionName, string createdBy, string reviewer, string createdDate, string lastModifieDate,
            DocumentStatus status, EnvelopeStatus signatureStatus, List<DocumentPath> path)
        {
            // CreatedDate and LastModifieDate stay as strings. No date parsing happens here, so
            // the format is whatever the service sends.
            Id = id;
            Title = title;
            MimeType = mimeType;
            VersionName = versionName;
            CreatedBy = createdBy;
            Reviewer = reviewer;
            CreatedDate = createdDate;
            LastModifieDate = lastModifieDate;
            // Status and SignatureStatus are enums with EmitDefaultValue false. A value equal to
            // the enum's zero member is omitted when serialized, and an absent key deserializes to
            // that zero member.
            Status = status;
            SignatureStatus = signatureStatus;
            // Path is a list of DocumentPath levels. A null list leaves "path" out.
            Path = path;
        }

        /// <summary>
        /// Identificador único baseado no GUID
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public string Id { get; set; }

        /// <summary>
        /// Nome do documento
        /// </summary>
        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string Title { get; set; }

        /// <summary>
        /// Informa se este documento é pdf, word, planilha ou imagem
        /// </summary>
        [DataMember(Name = "mimeType", EmitDefaultValue = false)]
        public string MimeType { get; set; }

        /// <summary>
        /// Versão do documento
        /// </summary>
        [DataMember(Name = "versionName", EmitDefaultValue = false)]
        public string VersionName { get; set; }

        /// <summary>
        /// Nome de quem criou
        /// </summary>
        [DataMember(Name = "createdBy", EmitDefaultValue = false)]
        public string CreatedBy { get; set; }

        /// <summary>
        /// Nome do aprovador
        /// </summary>
        [DataMember(Name = "reviewer", EmitDefaultValue = false)]
        public string Reviewer { get; set; }

        /// <summary>
        /// Qual data criou
        /// </summary>
        [DataMember(Name = "createdDate", EmitDefaultValue = false)]
        public string CreatedDate { get; set; }

        /// <summary>
        /// Última data modificada
        /// </summary>
        [DataMember(Name = "lastModifieDate", EmitDefaultValue = false)]
        public string LastModifieDate { get; set; }

        /// <summary>
        /// Status do documento - enum DocumentStatus
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public DocumentStatus Status { get; set; }

        /// <summary>
        /// Status da assinatura do documento - enum SignatureStatus
        /// </summary>
        [DataMember(Name = "signatureStatus", EmitDefaultValue = false)]
        public EnvelopeStatus SignatureStatus { get; set; }

        /// <summary>
        /// Path do documento - lista com os status de um documento
        /// </summary>
        [DataMember(Name = "path", EmitDefaultValue = false)] //objeto Path
        public List<DocumentPath> Path { get; set; }
    }
}
