using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Request-side detail for a BTG collection, including the correlation, document and "our number"
/// identifiers.
/// </summary>
public class DTODetailBtg : IDTODetailBtg
{
    /// <summary>
    /// Gets or sets the value of the badCredit property.
    /// </summary>
    public IDTOBadCreditBtg badCredit { get; set; }

    /// <summary>
    /// Gets or sets the value of the correlationId property.
    /// </summary>
    public string correlationId { get; set; }

    /// <summary>
    /// Gets or sets the value of the documentNumber property.
    /// </summary>
    public string documentNumber { get; set; }

    /// <summary>
    /// Gets or sets the value of the ourNumber property.
    /// </summary>
    public string ourNumber { get; set; }
}
