/*
 * Maps the four fields of an OAuth-style token response for DataContract serialization, with each
 * DataMember name fixing the field's wire name.
 */
using System.Runtime.Serialization;
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;

namespace Talledex.UAU.ContratosVendas.Models.Economizador
{
    [DataContract]
    public class ResponseTokenBTG : IResponseTokenBTG
    {
        /// <summary>
        /// EmitDefaultValue = false leaves a member out of serialized output when its value is
        /// null, which is the default for these strings.
        /// </summary>
        [DataMember(EmitDefaultValue = false, Name = "access_token")]
        public string access_token { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "expires_in")]
        public string expires_in { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "token_type")]
        public string token_type { get; set; }
        [DataMember(EmitDefaultValue = false, Name = "scope")]
        public string scope { get; set; }
    }
}
