  /*
   * Wraps the embedded File1 of a File or WorkFlowCreate, which leads on to a download link.
   */
  namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class _Embedded
    {
        [DataMember(Name = "file", EmitDefaultValue = false)]
        public File1 file { get; set; }
    }
}
