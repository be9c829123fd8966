/*
 * Describes a BTG fine with a string start date and type and a double value.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOFineBtg
    {
        string startDate { get; set; }
        string type { get; set; }
        double value { get; set; }
    }
}
