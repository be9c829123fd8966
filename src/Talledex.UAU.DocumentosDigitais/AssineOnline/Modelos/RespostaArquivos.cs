/*
 * Describes one stored file as returned: its id, name, MIME type, description, checksum, size,
 * uuid and a _links.self href.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class RespostaArquivos
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "mimeType", EmitDefaultValue = false)]
        public string mimeType { get; set; }


        [DataMember(Name = "description", EmitDefaultValue = false)]
        public object description { get; set; }

        [DataMember(Name = "checksum", EmitDefaultValue = false)]
        public string checksum { get; set; }

        /// <summary>
        /// An id or size of 0 equals the int default, so it is omitted if the object is serialized
        /// again.
        /// </summary>
        [DataMember(Name = "size", EmitDefaultValue = false)]
        public int size { get; set; }

        [DataMember(Name = "uuid", EmitDefaultValue = false)]
        public string uuid { get; set; }

        /// <summary>
        /// Typed Links, which carries a self href, not _Links, which carries a download href.
        /// </summary>
        [DataMember(Name = "_links", EmitDefaultValue = false)]
        public Links _links { get; set; }

    }
}
