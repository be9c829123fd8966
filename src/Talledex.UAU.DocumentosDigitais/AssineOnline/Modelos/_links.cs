/*
 * Holds a download link. File1, OriginalFile and ModifiedFile use this type.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;
    [DataContract]

    public class _Links
    {

        [DataMember(Name = "download", EmitDefaultValue = false)]
        public Download download { get; set; }
    }
}
