using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;

namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.BtgPactual;

/// <summary>
/// Payer address in a BTG collection answer, with the fields of the address sent in the request
/// (IDTOAddressBtg).
/// </summary>
public class Address : IDTOAddressBtg
{
    public string city { get; set; }
    public string state { get; set; }
    public string street { get; set; }
    public string zipCode { get; set; }
    public string number { get; set; }
    public string neighborhood { get; set; }
    public string complement { get; set; }
}
