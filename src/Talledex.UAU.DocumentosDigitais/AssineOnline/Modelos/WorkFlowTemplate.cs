/*
 * Combines a Template and its id with a settings array and the token, type, title, status and
 * detail members that RespostaPayload also declares.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class WorkFlowTemplate
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "template", EmitDefaultValue = false)]
        public Template template { get; set; }

        /// <summary>
        /// settings is an untyped object array here, not the Settings class that PayloadAssinatura
        /// uses.
        /// </summary>
        [DataMember(Name = "settings", EmitDefaultValue = false)]
        public object[] settings { get; set; }

        [DataMember(Name = "token", EmitDefaultValue = false)]
        public string token { get; set; }

        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string title { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "detail", EmitDefaultValue = false)]
        public string detail { get; set; }
    }
}
