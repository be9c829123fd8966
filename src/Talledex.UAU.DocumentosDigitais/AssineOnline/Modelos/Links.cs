/*
 * Holds the self link of a RespostaArquivos entry. It is a different type from _Links, which holds
 * a download link instead.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Links
    {

        [DataMember(Name = "self", EmitDefaultValue = false)]
        public Self self { get; set; }

    }
}
