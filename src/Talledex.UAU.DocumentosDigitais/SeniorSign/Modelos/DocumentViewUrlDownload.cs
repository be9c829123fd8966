using Newtonsoft.Json;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// This class has no DataContract. It is mapped only by Json.NET, which reads the key
    /// "downloadUrl" into Url.
    /// </summary>
    public class DocumentViewUrlDownload
    {
        //JsonProperty são utilizadas para mapear os valores do retorno dos endpoints
        [JsonProperty(PropertyName = "downloadUrl")]
        public string Url { get; set; }
    }
}
