using Newtonsoft.Json;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Carries the same "downloadUrl" key as DocumentViewUrlDownload, but through DataContract
    /// attributes. Both are honoured by DataContractSerializer and by Json.NET.
    /// </summary>
    [DataContract]
    public class DocumentDownloadUrlInfo
    {
        //DataMember é utilizado para mapear os valores do retorno dos endpoints

        /// <summary>
        /// Url para download do documento ou da envelope
        /// </summary>
        [DataMember(Name = "downloadUrl", EmitDefaultValue = false)]
        public string DownloadUrl { get; set; }
    }
}
