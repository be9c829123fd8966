/*
 * Declares lookups for IEventoWebhook entities: the whole set, or one by integer code.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Webhook.Interfaces
{
    public interface IWebhookEventosService
    {
        IEnumerable<IEventoWebhook> Consultar();

        IEventoWebhook Consultar(int codigo);
    }
}
