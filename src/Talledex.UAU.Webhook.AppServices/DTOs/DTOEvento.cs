/*
 * Carries one event record (code, name, description) that WebHookService reads from the webhook
 * domain.
 */
using Talledex.UAU.Interfaces.Infra.Webhook;

namespace Talledex.UAU.Webhook.AppServices.DTOs
{
    class DTOEvento : IDTOEvento
    {
        public int CodigoEvento_whook { get; set; }
        public string Evento_ewk { get; set; }
        public string Descricao_ewk { get ; set; }
    }
}
