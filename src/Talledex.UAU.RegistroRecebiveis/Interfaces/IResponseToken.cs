/*
 * Maps a token response onto four string properties named access_token, expires_in, token_type and
 * scope. With EmitDefaultValue false, a null member is left out when serialized; expires_in is a
 * string, so any numeric use of it needs parsing.
 */
using System.Runtime.Serialization;


namespace Talledex.UAU.RegistroRecebiveis.Interfaces
{
    [DataContract]
    public class IResponseToken
    {
        [DataMember(Name = "access_token", EmitDefaultValue = false)]
        public string access_token
        {
            get;
            set;
        }

        [DataMember(Name = "expires_in", EmitDefaultValue = false)]
        public string expires_in
        {
            get;
            set;
        }

        [DataMember(Name = "token_type", EmitDefaultValue = false)]
        public string token_type
        {
            get;
            set;
        }

        [DataMember(Name = "scope", EmitDefaultValue = false)]
        public string scope
        {
            get;
            set;
        }
    }
}
