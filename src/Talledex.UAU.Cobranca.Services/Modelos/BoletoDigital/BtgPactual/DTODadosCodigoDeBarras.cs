using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Account, check digit, branch and portfolio values, all kept as strings.
/// </summary>
public class DTODadosCodigoDeBarras
{
    /// <summary>
    /// Gets or sets the value of the Conta property.
    /// </summary>
    public string Conta { get; set; }

    /// <summary>
    /// Gets or sets the value of the ContaDV property.
    /// </summary>
    public string ContaDV { get; set; }

    /// <summary>
    /// Gets or sets the value of the Agencia property.
    /// </summary>
    public string Agencia { get; set; }

    /// <summary>
    /// Gets or sets the value of the Carteira property.
    /// </summary>
    public string Carteira { get; set; }
}
