/*
 * One listed entry pairing a string id with a url. Both are strings and are omitted when null.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class businessUnit
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public string id { get; set; }

        [DataMember(Name = "url", EmitDefaultValue = false)]
        public string url { get; set; }
    }
}
