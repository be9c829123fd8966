/*
 * Maps the fields of a standard OAuth 2.0 token response for DataContract serialization, where
 * EmitDefaultValue false leaves null members out of the output.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.RegistroRecebiveis
{
    [DataContract]
    public class ResponseTokenDto
    {
        [DataMember(EmitDefaultValue = false, Name = "access_token")]
        public string access_token { get; set; }
        /// <summary>
        /// expires_in is kept as a string, so callers must parse it to get a number of seconds.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "expires_in")]
        public string expires_in { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "token_type")]
        public string token_type { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "scope")]
        public string scope { get; set; }
    }
}
