using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Envelope state as returned by the service, including the signers' progress.
    /// </summary>
    [DataContract]
    public class EnvelopeSignatureInfo
    {
        /// <summary>
        /// Parameterless constructor used by deserialization.
        /// </summary>
        public EnvelopeSignatureInfo() { }

        /// <param name="envelopeId">Envelope Id</param>
        /// <param name="documentVersionIds">Lista com os Ids da documentVersions</param>
        /// <param name="isFinished">Verifica se finalizado</param>
        /// <param name="errorMessage">Caso ocorra algum erro, trás a mensagem de erro</param>
        /// <param name="status">Erro decorrente da assinatura - enum SignatureError</param>
        /// <param name="statusRetorno">Código do status do erro</param>
        /// <param name="signers">Lista de todos os signatarios do envelope</param>
        public EnvelopeSignatureInfo(string envelopeId, List<string> documentVersionIds, bool isFinished, string errorMessage, EnvelopeStatus status, string statusRetorno, List<Signer> signers)
        {
            // An IsFinished of false and a Status equal to the zero member are both absent from
            // serialized output. Absent keys read back as those defaults.
            EnvelopeId = envelopeId;
            DocumentVersionIds = documentVersionIds;
            IsFinished = isFinished;
            ErrorMessage = errorMessage;
            Status = status;
            // The statusRetorno parameter lands in StatusErro, which maps to the JSON key
            // "errorCode".
            StatusErro = statusRetorno;
            Signers = signers;
        }

        /// <summary>
        /// Envelope Id
        /// </summary>
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }

        /// <summary>
        /// Lista com os Ids da documentVersions
        /// </summary>
        [DataMember(Name = "documentVersionIds", EmitDefaultValue = false)]
        public List<string> DocumentVersionIds { get; set; }

        /// <summary>
        /// Verifica se finalizado
        /// </summary>
        [DataMember(Name = "isFinished", EmitDefaultValue = false)]
        public bool IsFinished { get; set; }

        /// <summary>
        /// Caso ocorra algum erro, trás a mensagem de erro
        /// </summary>
        [DataMember(Name = "errorMessage", EmitDefaultValue = false)]
        public string ErrorMessage { get; set; }

        /// <summary>
        /// Erro decorrente da assinatura - enum SignatureError
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public EnvelopeStatus Status { get; set; } //EnvelopeStatus

        /// <summary>
        /// Código do status do erro
        /// </summary>
        [DataMember(Name = "errorCode", EmitDefaultValue = false)]
        public string StatusErro { get; set; }

        /// <summary>
        /// Lista de todos os signatarios do envelope
        /// </summary>
        [DataMember(Name = "signers", EmitDefaultValue = false)]
        public List<Signer> Signers { get; set; }

    }
}
