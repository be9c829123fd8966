/*
 * Carries a single Url member, mapped under the capitalized name "Url" and omitted when null.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    [DataContract]
    public class DocumentViewUrl
    {

        [DataMember(Name = "Url", EmitDefaultValue = false)]
        public string Url 
        { 
            get; set; 
        }
    }
}
