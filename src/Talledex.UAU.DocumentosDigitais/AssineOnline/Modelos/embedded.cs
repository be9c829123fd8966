/*
 * Holds the user list of a reply. Each entry is of the lowercase user type.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [DataContract]
    public class embedded
    {
        [DataMember(Name = "user", EmitDefaultValue = false)]
        public List<user> user { get; set; }
    }
}
