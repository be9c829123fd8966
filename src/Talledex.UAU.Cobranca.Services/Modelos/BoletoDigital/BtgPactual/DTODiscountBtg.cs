using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// One discount entry for a BTG request. limitDate is a string, so an empty string and null reach
/// the serializer as different values.
/// </summary>
public class DTODiscountBtg : IDTODiscountBtg
{
    /// <summary>
    /// Gets or sets the value of the type property.
    /// </summary>
    public string type { get; set; }

    /// <summary>
    /// Gets or sets the value of the value property.
    /// </summary>
    public double value { get; set; }

    /// <summary>
    /// Gets or sets the value of the limitDate property.
    /// </summary>
    public string limitDate { get; set; }
}
