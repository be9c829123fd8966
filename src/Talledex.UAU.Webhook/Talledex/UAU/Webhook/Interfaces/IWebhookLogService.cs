/*
 * Declares reads and writes over ILogWebhook entries, including a lookup and a count keyed by an
 * integer code; Inserir returns an int.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Webhook.Interfaces
{
    public interface IWebhookLogService
    {
        IEnumerable<ILogWebhook> Consultar();

        ILogWebhook Consultar(int codigo);

        /// <summary>
        /// Both date bounds default to null, so callers may omit either one.
        /// </summary>
        IEnumerable<ILogWebhook> ConsultarPorWebhook(int codigo, DateTime? inicio = null, DateTime? final = null);

        int ConsultarPorWebhookCount(int codigo);
        
        int Inserir(ILogWebhook entity);

        void Alterar(ILogWebhook entity);

        void ExcluirLogWebHook(int codigo);
    }
}
