/*
 * Describes a BTG payer: name, tax id, person type and contacts as strings, with a nested address.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOPayerBtg
    {
        string name { get; set; }
        string taxId { get; set; }
        string personType { get; set; }
        string email { get; set; }
        string phoneNumber { get; set; }
        IDTOAddressBtg address { get; set; }
    }
}
