using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Pix data: the EMV payload, the key and the transaction id.
/// </summary>
public class DTOPixInfo
{
    /// <summary>
    /// Gets or sets the value of the emv property.
    /// </summary>
    public string emv { get; set; }

    /// <summary>
    /// Gets or sets the value of the key property.
    /// </summary>
    public string key { get; set; }

    /// <summary>
    /// Gets or sets the value of the txId property.
    /// </summary>
    public string txId { get; set; }
}
