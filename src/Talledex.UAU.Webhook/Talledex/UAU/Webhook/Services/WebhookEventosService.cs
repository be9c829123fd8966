/*
 * Reads webhook event definitions, opening a new SQL unit of work for each call and handing the
 * work to a data-layer service obtained from it.
 */
namespace Talledex.UAU.Webhook.Services
{
  using System.Collections.Generic;

  using Talledex.UAU.Dal.Contracts;
  using Talledex.UAU.Dal.Contracts.Services;
  using Talledex.UAU.Dal.Interfaces.Entity;

  internal class WebhookEventosService : Talledex.UAU.Webhook.Interfaces.IWebhookEventosService
  {
    public IEnumerable<IEventoWebhook> Consultar()
    {
      using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        // This name resolves through the using directives, not to the Webhook.Interfaces interface
        // this class implements.
        return uow.NewService<IWebhookEventosService>().Consultar();
      }
    }

    public IEventoWebhook Consultar(int codigo)
    {
      using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        return uow.NewService<IWebhookEventosService>().Consultar(codigo);
      }
    }
  }
}
