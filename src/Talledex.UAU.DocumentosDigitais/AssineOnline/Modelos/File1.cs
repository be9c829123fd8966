/*
 * Wraps the _links object of an embedded file, which carries its download link.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;
    [DataContract]
    public class File1
    {
        [DataMember(Name = "_links", EmitDefaultValue = false)]
        public _Links _links { get; set; }
    }
}
