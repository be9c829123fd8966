/*
 * Holds a BTG bad-credit entry as a type and an issue date, both strings.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOBadCreditBtg
    {
        string type { get; set; }
        string issueDate { get; set; }
    }
}
