using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Automatic Pix settings for a BTG request. Every field, period and retryPolicy included, is an
/// uninterpreted string.
/// </summary>
public class DTOAutomaticPixDetails : IDTOAutomaticPixDetails
{
    /// <summary>
    /// Gets or sets the value of the contract property.
    /// </summary>
    public string contract { get; set; }

    /// <summary>
    /// Gets or sets the value of the initialDate property.
    /// </summary>
    public string initialDate { get; set; }

    /// <summary>
    /// Gets or sets the value of the period property.
    /// </summary>
    public string period { get; set; }

    /// <summary>
    /// Gets or sets the value of the retryPolicy property.
    /// </summary>
    public string retryPolicy { get; set; }
}
