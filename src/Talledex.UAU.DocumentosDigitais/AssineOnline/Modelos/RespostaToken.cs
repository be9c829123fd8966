/*
 * Holds access_token, expires_in, token_type, scope and refresh_token. All of them are read as
 * strings, so expires_in has to be converted before any numeric use.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class RespostaToken
    {
        [DataMember(Name = "access_token", EmitDefaultValue = false)]
        public string access_token { get; set; }

        [DataMember(Name = "expires_in", EmitDefaultValue = false)]
        public string expires_in { get; set; }

        [DataMember(Name = "token_type", EmitDefaultValue = false)]
        public string token_type { get; set; }

        [DataMember(Name = "scope", EmitDefaultValue = false)]
        public string scope { get; set; }

        [DataMember(Name = "refresh_token", EmitDefaultValue = false)]
        public string refresh_token { get; set; }

    }
}
