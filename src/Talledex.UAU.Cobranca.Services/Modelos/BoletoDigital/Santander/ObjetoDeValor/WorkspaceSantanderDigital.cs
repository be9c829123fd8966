using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;

/// <summary>
/// Groups the settings used to address one Santander workspace: client id, workspace, token,
/// agreement, account and the API and webhook URLs. Every field is a plain string with no
/// validation, so any of them may be null.
/// </summary>
public class WorkspaceSantanderDigital
{
    /// <summary>
    /// Gets or sets the value of the cliente_id property.
    /// </summary>
    public string cliente_id { get; set; }

    /// <summary>
    /// Gets or sets the value of the workspace property.
    /// </summary>
    public string workspace { get; set; }

    /// <summary>
    /// Gets or sets the value of the token property.
    /// </summary>
    public string token { get; set; }

    /// <summary>
    /// Gets or sets the value of the msg property.
    /// </summary>
    public string msg { get; set; }

    /// <summary>
    /// Gets or sets the value of the convenio property.
    /// </summary>
    public string convenio { get; set; }

    /// <summary>
    /// Gets or sets the value of the urlApi property.
    /// </summary>
    public string urlApi { get; set; }

    /// <summary>
    /// Gets or sets the value of the conta property.
    /// </summary>
    public string conta { get; set; }

    /// <summary>
    /// Gets or sets the value of the urlWebhook property.
    /// </summary>
    public string urlWebhook { get; set; }
}
