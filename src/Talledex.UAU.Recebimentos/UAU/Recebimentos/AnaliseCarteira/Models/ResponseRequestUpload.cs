/*
 * Maps a response with statusCode, success, url and _discriminator, and each DataMember name
 * matches its property name exactly.
 */
using System;
using System.Runtime.Serialization;

namespace UAU.Recebimentos.AnaliseCarteira.Models
{
    public class ResponseRequestUpload
    {
        /// <summary>
        /// EmitDefaultValue = false lets serializers that honour it drop a member that holds its
        /// default, such as statusCode 0, success false or a null url.
        /// </summary>
        [DataMember(Name = "statusCode", EmitDefaultValue = false)]
        public int statusCode { get; set; }

        [DataMember(Name = "success", EmitDefaultValue = false)]
        public bool success { get; set; }

        [DataMember(Name = "url", EmitDefaultValue = false)]
        public String url { get; set; }

        [DataMember(Name = "_discriminator", EmitDefaultValue = false)]
        public String _discriminator { get; set; }
    }
}
