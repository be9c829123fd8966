/*
 * Describes one file: its id, name, extra fields and the workflow steps that act on it. The
 * _embedded member leads through File1 and _Links to a download href.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class File
    {
        /// <summary>
        /// An idFile of 0 counts as the default and is omitted from the output.
        /// </summary>
        [DataMember(Name = "idFile", EmitDefaultValue = false)]
        public int idFile { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "specialFields", EmitDefaultValue = false)]
        public object[] specialFields { get; set; }

        [DataMember(Name = "workflowSteps", EmitDefaultValue = false)]
        public Workflowstep[] workflowSteps { get; set; }

        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _Embedded _embedded { get; set; }
    }
}
