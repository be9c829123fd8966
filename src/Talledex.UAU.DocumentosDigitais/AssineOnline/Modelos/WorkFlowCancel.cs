/*
 * Holds one int status. A status of 0 is the default and is omitted, which leaves no members in
 * the output.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;


    [DataContract]
    public class WorkFlowCancel
    {
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }
    }

}
