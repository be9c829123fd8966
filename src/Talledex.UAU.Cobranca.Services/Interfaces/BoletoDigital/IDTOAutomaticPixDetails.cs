/*
 * Groups automatic Pix settings for a BTG request; contract, dates, period and retry policy are
 * all free strings, with no format enforced by the type.
 */
namespace Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital
{
    public interface IDTOAutomaticPixDetails
    {
        string contract { get; set; }
        string initialDate { get; set; }
        string period { get; set; }
        string retryPolicy { get; set; }
    }
}
