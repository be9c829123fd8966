/*
 * Holds canAddSigners. false is the default and is omitted, so only a true value appears.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Settings
    {
        [DataMember(Name = "canAddSigners", EmitDefaultValue = false)]
        public bool canAddSigners { get; set; }

    }
}
