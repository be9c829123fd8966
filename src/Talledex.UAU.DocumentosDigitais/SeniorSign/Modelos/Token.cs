using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Login response. JsonToken holds the token data as a raw JSON string, which TokenInfo models
    /// once it is parsed.
    /// </summary>
    [DataContract]
    public class Token
    {
        /// <summary>
        /// Informações do token gerado, necessárias para autenticar nas requisições posteriores
        /// </summary>
        [DataMember(Name = "jsonToken", EmitDefaultValue = false)]
        public string JsonToken { get; set; }

    }
}
