using System.Data;
using System.Threading.Tasks;

namespace Talledex.UAU.Interfaces.Infra.Webhook
{
    /// <summary>
    /// Sends the rows of an event to the webhooks registered for it.
    /// </summary>
    public interface IWebhookServicesClientCore
    {
        void Emitir(string evento, DataTable dados);

        void WebhookRequest<T>(T dados, string evento);

        void Post(DataTable dados);

        Task EnviarEstornoRecebimentoVendaAsync(DataTable recebimentos);
    }
}
