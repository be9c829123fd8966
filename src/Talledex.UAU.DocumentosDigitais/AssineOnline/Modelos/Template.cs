/*
 * Describes a template: reminder and auto-start settings, due date, message, priority, sla, the
 * files it carries and a name.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Template
    {
        /// <summary>
        /// autoRemind, autoInitiate, priority and sla write their zero values, so 0 is sent
        /// explicitly, while dueDate, message, files and name drop out when null.
        /// </summary>
        [DataMember(Name = "autoRemind", EmitDefaultValue = true)]
        public int autoRemind { get; set; }

        [DataMember(Name = "autoInitiate", EmitDefaultValue = true)]
        public int autoInitiate { get; set; }

        [DataMember(Name = "dueDate", EmitDefaultValue = false)]
        public string dueDate { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }

        [DataMember(Name = "priority", EmitDefaultValue = true)]
        public int priority { get; set; }

        [DataMember(Name = "sla", EmitDefaultValue = true)]
        public int sla { get; set; }

        [DataMember(Name = "files", EmitDefaultValue = false)]
        public File[] files { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }
    }
}
