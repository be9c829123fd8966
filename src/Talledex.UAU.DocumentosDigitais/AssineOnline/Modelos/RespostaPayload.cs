/*
 * Mixes identity members (id, type, token) with problem members (title, status, detail). Each int
 * equal to 0 and each null string is omitted when serialized.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class RespostaPayload
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        [DataMember(Name = "token", EmitDefaultValue = false)]
        public string token { get; set; }

        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string title { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "detail", EmitDefaultValue = false)]
        public string detail { get; set; }
    }
}
