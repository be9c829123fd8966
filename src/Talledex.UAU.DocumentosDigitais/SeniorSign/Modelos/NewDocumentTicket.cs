using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Ticket returned by document creation. It is used to poll for NewDocumentInfo.
    /// </summary>
    [DataContract]
    public class NewDocumentTicket
    {
        /// <summary>
        /// Ticket para verificar o status do processamento
        /// </summary>
        [DataMember(Name = "ticket", EmitDefaultValue = false)]
        public string Ticket { get; set; }
    }
}
