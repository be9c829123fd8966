/*
 * Wraps one href string, reached from file entries through _Links.download. A null href is
 * omitted.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Download
    {
        [DataMember(Name = "href", EmitDefaultValue = false)]
        public string href { get; set; }
    }
}
