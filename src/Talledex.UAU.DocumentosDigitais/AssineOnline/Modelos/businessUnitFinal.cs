/*
 * Holds only the string id of a business unit inside a user entry.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class businessUnitFinal
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public string id { get; set; }
    }
}
