/*
 * Root of a listing reply. Its _embedded member holds businessUnit entries (id and url), and
 * total_items is read as a string, not a number.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class RespListarWebhook
    {
        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _embedded _embedded { get; set; }

        [DataMember(Name = "total_items", EmitDefaultValue = false)]
        public string total_items { get; set; }
    }
}
