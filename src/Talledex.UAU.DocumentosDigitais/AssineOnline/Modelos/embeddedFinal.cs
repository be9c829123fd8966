/*
 * Links a user entry to its business unit, whose single member is the id.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class embeddedFinal
    {
        [DataMember(Name = "businessUnit", EmitDefaultValue = false)]
        public businessUnitFinal businessUnit { get; set; }
    }
}
