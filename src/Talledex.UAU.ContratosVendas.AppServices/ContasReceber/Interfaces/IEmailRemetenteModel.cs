/*
 * Sender settings: SMTP server, sender address, account type and user, all as text.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.Interfaces
{
    public interface IEmailRemetenteModel
    {
        string ServidorSmtp { get; set; }
        string EmailRemetente { get; set; }
        string TipoConta { get; set; }
        string UsrEmail { get; set; }
    }
}
