/*
 * Describes a BTG payer address; every field, including zipCode and number, is a string, so
 * formatting such as leading zeros is kept as given.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOAddressBtg
    {
        string city { get; set; }
        string state { get; set; }
        string street { get; set; }
        string zipCode { get; set; }
        string number { get; set; }
        string neighborhood { get; set; }
        string complement { get; set; }
    }
}
