using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

public class BeneficiarioDTO
{
    /// <summary>
    /// Gets or sets the value of the cpfCnpj property.
    /// </summary>
    public string cpfCnpj { get; set; }

    /// <summary>
    /// Gets or sets the value of the numeroBanco property.
    /// </summary>
    public int numeroBanco { get; set; }

    /// <summary>
    /// Gets or sets the value of the agencia property.
    /// </summary>
    public string agencia { get; set; }

    /// <summary>
    /// Gets or sets the value of the conta property.
    /// </summary>
    public string conta { get; set; }
}
