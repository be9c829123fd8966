/*
 * Default e-mail configuration with number, description, sender and copy addresses, subject and
 * body. Company is a nullable short, and Principal is text rather than a bool.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.Interfaces
{
    public interface IConfiguracaoPadraoEmail
    {
        short Num_cpe { get; set; }
        string Descr_cpe { get; set; }
        string Principal { get; set; }
        short? Empresa_cpe { get; set; }
        string EmailCco_cpe { get; set; }
        string EmailCc_cpe { get; set; }
        string EmailRemetenteCorp_cpe { get; set; }
        string Obra_cpe { get; set; }
        string AssuntoPadrao_cpe { get; set; }
        string CorpoEmailPadrao_cpe { get; set; }
    }
}
