/*
 * Pairs a businessUnit string with a url under those serialized names. Either member is left out
 * of the output while it is null.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class CriarWebhook
    {
        [DataMember(Name = "businessUnit", EmitDefaultValue = false)]
        public string businessUnit { get; set; }

        [DataMember(Name = "url", EmitDefaultValue = false)]
        public string url { get; set; }
    }
}
