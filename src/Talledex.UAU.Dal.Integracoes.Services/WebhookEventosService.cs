/*
 * Reads EventoWebhook rows through Dapper on the base class's UAUConnection and UAUTransaction,
 * either all of them or one by Codigo_ewk. Each catch block rethrows with a bare throw, which
 * keeps the original exception and stack trace, so errors reach the caller as if no handler
 * existed.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    public class WebhookEventosService : UauSqlServiceBase, IWebhookEventosService
    {
        public WebhookEventosService(IDbTransaction transaction) : base(transaction)
        {
        }

        public IEnumerable<IEventoWebhook> Consultar()
        {
            try
            {
                return UAUConnection.Query<EventoWebhook>("SELECT * FROM EventoWebhook", transaction: UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEventoWebhook Consultar(int codigo)
        {
            try
            {
                // QueryFirstOrDefault returns null when no event has that code.
                return UAUConnection.QueryFirstOrDefault<EventoWebhook>("SELECT * FROM EventoWebhook WHERE Codigo_ewk = @Codigo", new { Codigo = codigo }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }
    }
}
