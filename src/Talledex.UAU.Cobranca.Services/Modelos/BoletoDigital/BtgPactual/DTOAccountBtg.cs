using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Account number and branch, both kept as strings so that leading zeros survive.
/// </summary>
public class DTOAccountBtg : IDTOAccountBtg
{
    /// <summary>
    /// Gets or sets the value of the number property.
    /// </summary>
    public string number { get; set; }

    /// <summary>
    /// Gets or sets the value of the branch property.
    /// </summary>
    public string branch { get; set; }
}
