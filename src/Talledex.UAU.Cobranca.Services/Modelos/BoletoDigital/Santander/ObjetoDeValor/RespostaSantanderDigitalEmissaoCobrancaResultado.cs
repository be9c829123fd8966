using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

/// <summary>
/// Wraps a Santander issuance response under a single Result property, so JSON shaped as {"Result":
/// {...}} binds to it. Without the wrapper, the inner object would come back with its defaults.
/// </summary>
public class RespostaSantanderDigitalEmissaoCobrancaResultado
{
    /// <summary>
    /// Gets or sets the value of the Result property.
    /// </summary>
    public RespostaSantanderDigitalEmissaoCobranca Result { get; set; }
}
