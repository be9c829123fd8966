using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Request-side badCredit settings. issueDate is a string here, while the response class BadCredit
/// in the ObjetoDeValor namespace uses DateTime?.
/// </summary>
public class DTOBadCreditBtg : IDTOBadCreditBtg
{
    /// <summary>
    /// Gets or sets the value of the issueDate property.
    /// </summary>
    public string issueDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }
}
