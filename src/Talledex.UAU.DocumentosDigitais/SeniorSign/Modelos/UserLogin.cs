using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Login request body with the credentials for token generation.
    /// </summary>
    [DataContract]
    public class UserLogin
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public UserLogin() { }

        /// <summary>
        /// Usuário e senha para geração do token
        /// </summary>
        /// <param name="username">Usuario do Senior Sign</param>
        /// <param name="password">Senha do usuario</param>
        public UserLogin(string username, string password)
        {
            // A null username or password is omitted from the body rather than sent as null.
            Username = username;
            Password = password;
        }

        /// <summary>
        /// Usuario do Senior Sign
        /// </summary>
        [DataMember(Name = "username", EmitDefaultValue = false)]
        public string Username { get; set; }

        /// <summary>
        /// Senha do usuario
        /// </summary>
        [DataMember(Name = "password", EmitDefaultValue = false)]
        public string Password { get; set; }
    }
}
