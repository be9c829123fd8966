/*
 * One step of a file's workflow: the User acting on it, the action and signature type codes, and
 * the Field list.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Workflowstep
    {
        [DataMember(Name = "user", EmitDefaultValue = false)]
        public User user { get; set; }

        /// <summary>
        /// action and signatureType write 0 explicitly, while user and fields drop out when null.
        /// </summary>
        [DataMember(Name = "action", EmitDefaultValue = true)]
        public int action { get; set; }

        [DataMember(Name = "signatureType", EmitDefaultValue = true)]
        public int signatureType { get; set; }

        [DataMember(Name = "fields", EmitDefaultValue = false)]
        public Field[] fields { get; set; }
    }
}
