/*
 * Holds the business unit list. The C# property listBusiness maps to the serialized name
 * webhook_business_unit.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class _embedded
    {
        [DataMember(Name = "webhook_business_unit", EmitDefaultValue = false)]
        public List<businessUnit> listBusiness { get; set; }
    }
}
