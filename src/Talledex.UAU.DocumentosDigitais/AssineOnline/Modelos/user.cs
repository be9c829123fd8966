/*
 * One entry of the user list. C# is case-sensitive, so this is a separate type from User.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class user
    {
        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public embeddedFinal _embedded { get; set; }
    }
}
