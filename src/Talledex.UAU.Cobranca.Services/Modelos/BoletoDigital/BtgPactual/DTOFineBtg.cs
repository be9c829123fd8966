using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Fine terms for a BTG request. It has the same shape as the interest terms and the same untyped
/// startDate string.
/// </summary>
public class DTOFineBtg : IDTOFineBtg
{
    /// <summary>
    /// Gets or sets the value of the startDate property.
    /// </summary>
    public string startDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the value property.
    /// </summary>
    public double value { get; set; }
}
