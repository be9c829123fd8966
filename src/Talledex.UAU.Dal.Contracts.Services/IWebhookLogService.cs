/*
 * Declares the contract for ILogWebhook records, with reads scoped either to one log codigo or to
 * one webhook codigo, writes that take the entity, and a separate insert for IEventos.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IWebhookLogService
    {

        IEnumerable<ILogWebhook> Consultar();
        ILogWebhook Consultar(int codigo);
        /// <summary>
        /// inicio and final default to null, so a caller may leave out either date bound. The
        /// matching count method takes no dates at all.
        /// </summary>
        IEnumerable<ILogWebhook> ConsultarPorWebhook(int codigo, System.DateTime? inicio = null, System.DateTime? final = null);
        int ConsultarPorWebhookCount(int codigo);
        int Inserir(ILogWebhook value);
        void Alterar(ILogWebhook value);
        void ExcluirLogWebHook(int codigo);
        void InserirEvento(IEventos entity);
    }
}
