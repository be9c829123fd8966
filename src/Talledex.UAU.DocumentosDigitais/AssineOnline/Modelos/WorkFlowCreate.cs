/*
 * Describes a workflow as returned: its id, reminder, name, message, priority, sla, status and an
 * embedded file link.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class WorkFlowCreate
    {
        /// <summary>
        /// Every int here is omitted when it is 0. Template differs: it writes its zero priority
        /// and sla.
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "autoRemind", EmitDefaultValue = false)]
        public int autoRemind { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public object name { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }

        [DataMember(Name = "priority", EmitDefaultValue = false)]
        public int priority { get; set; }

        [DataMember(Name = "sla", EmitDefaultValue = false)]
        public int sla { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _Embedded _embedded { get; set; }
    }
}
