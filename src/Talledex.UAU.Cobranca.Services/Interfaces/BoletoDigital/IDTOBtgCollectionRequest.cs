/*
 * Describes a BTG collection request: the amount and dates sit at the top level, while payer,
 * interest, fine, discounts, account, detail and automatic Pix settings are nested. The amount is
 * a double and every date is a string.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOBtgCollectionRequest
    {
        double amount { get; set; }
        string type { get; set; }
        string batchId { get; set; }
        string dueDate { get; set; }
        string overDueDate { get; set; }
        List<string> deliveryMediums { get; set; }
        string description { get; set; }
        string agreement { get; set; }
        IDTOPayerBtg payer { get; set; }
        IDTOInterestBtg interest { get; set; }
        IDTOFineBtg fine { get; set; }
        List<IDTODiscountBtg> discounts { get; set; }
        /// <summary>
        /// tags maps each string key to one string value.
        /// </summary>
        Dictionary<string, string> tags { get; set; }
        IDTOAccountBtg account { get; set; }
        IDTODetailBtg detail { get; set; }
        /// <summary>
        /// AutomaticPixDetails is the only PascalCase member, so implementers must declare that
        /// exact name.
        /// </summary>
        IDTOAutomaticPixDetails AutomaticPixDetails { get; set; }
        string invoiceNumber { get; set; }
    }
}
