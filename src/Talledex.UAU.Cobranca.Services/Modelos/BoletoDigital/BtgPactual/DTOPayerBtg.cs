using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Payer data for a BTG request. taxId and personType are free strings that this class never checks
/// against each other.
/// </summary>
public class DTOPayerBtg : IDTOPayerBtg
{
    /// <summary>
    /// Gets or sets the value of the address property.
    /// </summary>
    public IDTOAddressBtg address { get; set; }

    /// <summary>
    /// Gets or sets the value of the name property.
    /// </summary>
    public string name { get; set; }

    /// <summary>
    /// Gets or sets the value of the email property.
    /// </summary>
    public string email { get; set; }

    /// <summary>
    /// Gets or sets the value of the taxId property.
    /// </summary>
    public string taxId { get; set; }

    /// <summary>
    /// Gets or sets the value of the phoneNumber property.
    /// </summary>
    public string phoneNumber { get; set; }

    /// <summary>
    /// Gets or sets the value of the personType property.
    /// </summary>
    public string personType { get; set; }
}
