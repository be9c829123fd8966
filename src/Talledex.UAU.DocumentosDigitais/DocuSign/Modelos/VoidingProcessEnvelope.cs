/*
 * Serializable request body with status and voidedReason; each member is omitted from the output
 * when it is null.
 */
namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    internal class VoidingProcessEnvelope
    {
        #region Propriedades

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string status { get; set; }

        [DataMember(Name = "voidedReason", EmitDefaultValue = false)]
        public string voidedReason { get; set; }

        #endregion
    }
}
