using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BIB.ObjetoDeValor;

/// <summary>
/// Login and password pair for BIB authentication, held as plain strings.
/// </summary>
public class AutenticacaoBIB
{
    /// <summary>
    /// Gets or sets the value of the login property.
    /// </summary>
    public string login { get; set; }

    /// <summary>
    /// Gets or sets the value of the senha property.
    /// </summary>
    public string senha { get; set; }
}
