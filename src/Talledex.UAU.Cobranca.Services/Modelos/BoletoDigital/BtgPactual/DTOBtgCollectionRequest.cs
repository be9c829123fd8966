using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Request body for creating a BTG collection. The money values amount, fine, interest and discount
/// are doubles. Dates are strings and are sent exactly as the caller formats them.
/// </summary>
public class DTOBtgCollectionRequest : IDTOBtgCollectionRequest
{
    /// <summary>
    /// Gets or sets the value of the AutomaticPixDetails property.
    /// </summary>
    public IDTOAutomaticPixDetails AutomaticPixDetails { get; set; }

    /// <summary>
    /// Gets or sets the value of the account property.
    /// </summary>
    public IDTOAccountBtg account { get; set; }

    /// <summary>
    /// Gets or sets the value of the amount property.
    /// </summary>
    public double amount { get; set; }

    /// <summary>
    /// Gets or sets the value of the batchId property.
    /// </summary>
    public string batchId { get; set; }

    /// <summary>
    /// Gets or sets the value of the description property.
    /// </summary>
    public string description { get; set; }

    /// <summary>
    /// Gets or sets the value of the deliveryMediums property.
    /// </summary>
    public List<string> deliveryMediums { get; set; }

    /// <summary>
    /// Gets or sets the value of the detail property.
    /// </summary>
    public IDTODetailBtg detail { get; set; }

    /// <summary>
    /// Gets or sets the value of the discounts property.
    /// </summary>
    public List<IDTODiscountBtg> discounts { get; set; }

    /// <summary>
    /// Gets or sets the value of the dueDate property.
    /// </summary>
    public string dueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the fine property.
    /// </summary>
    public IDTOFineBtg fine { get; set; }

    /// <summary>
    /// Gets or sets the value of the interest property.
    /// </summary>
    public IDTOInterestBtg interest { get; set; }

    /// <summary>
    /// Gets or sets the value of the invoiceNumber property.
    /// </summary>
    public string invoiceNumber { get; set; }

    /// <summary>
    /// Gets or sets the value of the agreement property.
    /// </summary>
    public string agreement { get; set; }

    /// <summary>
    /// Gets or sets the value of the overDueDate property.
    /// </summary>
    public string overDueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the payer property.
    /// </summary>
    public IDTOPayerBtg payer { get; set; }

    /// <summary>
    /// Gets or sets the value of the tags property.
    /// </summary>
    public Dictionary<string, string> tags { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }
}
