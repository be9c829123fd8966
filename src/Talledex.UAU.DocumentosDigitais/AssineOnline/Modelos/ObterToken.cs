/*
 * Carries credential fields under the names grant_type, client_id, client_secret, username and
 * password. Each one that stays null is dropped when serialized, so only the values a caller sets
 * appear in the output.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class ObterToken
    {
        [DataMember(Name = "grant_type", EmitDefaultValue = false)]
        public string grant_type { get; set; }

        [DataMember(Name = "client_id", EmitDefaultValue = false)]
        public string client_id { get; set; }

        [DataMember(Name = "client_secret", EmitDefaultValue = false)]
        public string client_secret { get; set; }

        [DataMember(Name = "username", EmitDefaultValue = false)]
        public string username { get; set; }

        [DataMember(Name = "password", EmitDefaultValue = false)]
        public string password { get; set; }

    }
}
