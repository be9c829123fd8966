/*
 * Describes one BTG discount with a string limit date and type and a double value.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTODiscountBtg
    {
        string limitDate { get; set; }
        string type { get; set; }
        double value { get; set; }
    }
}
