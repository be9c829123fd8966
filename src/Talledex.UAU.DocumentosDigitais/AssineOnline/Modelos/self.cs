/*
 * Holds a single href, used as the self link by both Links and _LinksRaiz.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Self
    {
        [DataMember(Name = "href", EmitDefaultValue = false)]
        public string href { get; set; }
    }
}
