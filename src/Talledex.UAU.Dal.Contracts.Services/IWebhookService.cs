/*
 * Declares the webhook contract, where writes take an IWebhook entity but every read returns
 * IWebhookEventoDTO, looked up by int codigo or by event name.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IWebhookService
    {
        IEnumerable<IWebhookEventoDTO> Consultar();
        IWebhookEventoDTO Consultar(int codigo);
        IEnumerable<IWebhookEventoDTO> ConsultarPorEvento(int codigo);
        IEnumerable<IWebhookEventoDTO> ConsultarWebhookPorNomeEvento(string nomeEvento);
        int Inserir(IWebhook value);
        void Alterar(IWebhook value);
        /// <summary>
        /// Delete takes only the int codigo, not the entity that Inserir and Alterar take.
        /// </summary>
        void Excluir(int codigo);
    }
}
