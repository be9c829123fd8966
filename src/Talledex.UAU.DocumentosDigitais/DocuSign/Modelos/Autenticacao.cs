namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>
    /// Answer of the DocuSign token request (oauth/token): the access token and its type, which
    /// go together in the Authorization header.
    /// </summary>
    [DataContract]
    public class OauthAccess
    {
        [DataMember(Name = "access_token", EmitDefaultValue = false)]
        public string AccessToken { get; set; }

        [DataMember(Name = "token_type", EmitDefaultValue = false)]
        public string TokenType { get; set; }

        [DataMember(Name = "expires_in", EmitDefaultValue = false)]
        public string ExpiresIn { get; set; }
    }

    /// <summary>Answer of oauth/userinfo: the user and the accounts it can use.</summary>
    [DataContract]
    public class UserLogin
    {
        [DataMember(Name = "sub", EmitDefaultValue = false)]
        public string Sub { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string Email { get; set; }

        [DataMember(Name = "accounts", EmitDefaultValue = false)]
        public List<Account> Accounts { get; set; }
    }

    /// <summary>An account of the user: its id, whether it is the default one ("true"/"false") and
    /// the base address of its REST API.</summary>
    [DataContract]
    public class Account
    {
        [DataMember(Name = "account_id", EmitDefaultValue = false)]
        public string AccountId { get; set; }

        [DataMember(Name = "is_default", EmitDefaultValue = false)]
        public string IsDefault { get; set; }

        [DataMember(Name = "account_name", EmitDefaultValue = false)]
        public string AccountName { get; set; }

        [DataMember(Name = "base_uri", EmitDefaultValue = false)]
        public string BaseUri { get; set; }
    }
}
