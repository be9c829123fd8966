/*
 * Maps a token response whose snake_case wire names match the OAuth 2.0 token fields access_token,
 * token_type, expires_in, refresh_token and scope, plus a version field.
 */
using System;
using System.Runtime.Serialization;

namespace UAU.Recebimentos.AnaliseCarteira.Models
{
    public class TokenDataLake
    {
        /// <summary>
        /// version is a float, so a value such as 1.1 is stored only approximately.
        /// </summary>
        [DataMember(Name = "version", EmitDefaultValue = false)]
        public float version { get; set; }

        [DataMember(Name = "scope", EmitDefaultValue = false)]
        public String scope { get; set; }

        /// <summary>
        /// Under OAuth 2.0, expires_in counts seconds, and with EmitDefaultValue false a value of 0
        /// may be left out when serialized.
        /// </summary>
        [DataMember(Name = "expires_in", EmitDefaultValue = false)]
        public int expires_in { get; set; }

        [DataMember(Name = "token_type", EmitDefaultValue = false)]
        public String token_type { get; set; }

        [DataMember(Name = "access_token", EmitDefaultValue = false)]
        public String access_token { get; set; }

        [DataMember(Name = "refresh_token", EmitDefaultValue = false)]
        public String refresh_token { get; set; }
    }
}
