/*
 * Name and email of the user on a Workflowstep. C# is case-sensitive, so this is a separate type
 * from user, which wraps business unit data.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class User
    {
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }
    }
}
