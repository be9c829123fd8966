using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

/// <summary>
/// Holds only the token string from a Santander authentication reply. It is internal, so only this
/// assembly can use it.
/// </summary>
internal class RetornoAutenticacaoSantanderDigital
{
    /// <summary>
    /// Gets or sets the value of the Token property.
    /// </summary>
    public string Token { get; set; }
}
