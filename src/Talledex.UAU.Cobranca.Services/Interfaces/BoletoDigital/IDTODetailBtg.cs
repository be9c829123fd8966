/*
 * Carries the BTG document, correlation and our-number identifiers as strings, plus a bad-credit
 * entry.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTODetailBtg
    {
        string documentNumber { get; set; }
        string correlationId { get; set; }
        string ourNumber { get; set; }
        IDTOBadCreditBtg badCredit { get; set; }
    }
}
