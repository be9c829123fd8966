using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Response of the upload request, carrying two URLs with different roles.
    /// </summary>
    [DataContract]
    public class RequestUpload
    {
        /// <summary>
        /// Parameterless constructor used by deserialization.
        /// </summary>
        public RequestUpload() { }

        /// <summary>
        /// The file bytes go to uploadUrl. fileUrl is what NewDocument.FileUrl then references.
        /// </summary>
        public RequestUpload(string fileUrl, string uploadUrl)
        {
            // The assignment order carries no dependency.
            FileUrl = fileUrl;
            UploadUrl = uploadUrl;
        }

        /// <summary>
        /// Url que deve ser usada na criação do documento (NewDocument)
        /// </summary>
        [DataMember(Name = "fileUrl", EmitDefaultValue = false)]
        public string FileUrl { get; set; }

        /// <summary>
        /// Url que deve ser usada na atualização do arquivo (HTTP PUT)
        /// </summary>
        [DataMember(Name = "uploadUrl", EmitDefaultValue = false)]
        public string UploadUrl { get; set; }
    }
}
