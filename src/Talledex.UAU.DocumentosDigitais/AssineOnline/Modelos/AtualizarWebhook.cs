/*
 * Holds a single url member, which is left out of the serialized output while it is null.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class AtualizarWebhook
    {
        [DataMember(Name = "url", EmitDefaultValue = false)]
        public string url { get; set; }
    }
}
