using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Interest terms for a BTG request. value is a double, and its meaning depends on type, which this
/// class does not interpret.
/// </summary>
public class DTOInterestBtg : IDTOInterestBtg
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
