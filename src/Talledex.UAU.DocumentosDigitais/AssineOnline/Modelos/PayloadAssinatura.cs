/*
 * Top-level payload combining a numeric type, a name, a Settings object and a Template, which
 * carries the files and their steps.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class PayloadAssinatura
    {
        /// <summary>
        /// A type of 0 is the default and is left out of the output.
        /// </summary>
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "settings", EmitDefaultValue = false)]
        public Settings settings { get; set; }

        [DataMember(Name = "template", EmitDefaultValue = false)]
        public Template template { get; set; }

    }
}
