/*
 * Root of a reply whose business unit ids sit at _embedded.user[i]._embedded.businessUnit.id.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class RespBuscarInfoUser
    {
        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public embedded _embedded { get; set; }
    }
}
