/*
 * Declares webhook operations where reads return IWebhookEventoDTO objects, by code, event code or
 * event name, and writes take IWebhook entities.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Webhook.Interfaces
{
    public interface IWebhookService
    {
        IEnumerable<IWebhookEventoDTO> Consultar();

        IWebhookEventoDTO Consultar(int codigo);

        IEnumerable<IWebhookEventoDTO> ConsultarPorEvento(int codigo);

        IEnumerable<IWebhookEventoDTO> ConsultarWebhookPorNomeEvento(string nomeEvento);

        int Inserir(IWebhook entity);

        void Alterar(IWebhook entity);

        void Excluir(int codigo);
    }
}
