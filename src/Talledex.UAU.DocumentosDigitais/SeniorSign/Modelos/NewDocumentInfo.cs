using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Status returned while a new document is processed asynchronously.
    /// </summary>
    [DataContract()]
    public class NewDocumentInfo
    {
        /// <summary>
        /// Parameterless constructor used by deserialization.
        /// </summary>
        public NewDocumentInfo() { }

        /// <param name="finished">True -> Finalizado o processamento /Fase done/, False -> ainda processando /Fase verifyAsynchronousProcessingStatus/ </param>
        /// <param name="documentId">Id do documento criado</param>
        public NewDocumentInfo(bool finished, string documentId)
        {
            // With Finished false the key is not emitted. On reading, a missing "finished" means
            // false, which means still processing.
            Finished = finished;
            DocumentId = documentId;
        }

        /// <summary>
        /// True -> Finalizado o processamento /Fase done/, False -> ainda processando /Fase verifyAsynchronousProcessingStatus/
        /// </summary>
        [DataMember(Name = "finished", EmitDefaultValue = false)]
        public bool Finished { get; set; }

        /// <summary>
        /// Id do documento criado
        /// </summary>
        [DataMember(Name = "documentId", EmitDefaultValue = false)]
        public string DocumentId { get; set; }
    }
}
