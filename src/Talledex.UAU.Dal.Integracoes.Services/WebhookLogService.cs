/*
 * Manages LogWebhook rows: looks them up by their own Codigo_logwk, or by CodWebhook_logwk with an
 * optional date range, and counts, inserts, updates and deletes them; it also inserts Eventos
 * rows. Reads and the delete use Dapper on UAUConnection and UAUTransaction, while inserts and
 * updates go through the base class's Insert and Update helpers. Every catch block only rethrows
 * with a bare throw, so exceptions pass to the caller unchanged.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    public class WebhookLogService : UauSqlServiceBase, IWebhookLogService
    {
        public WebhookLogService(IDbTransaction transaction) : base(transaction)
        {
        }

        public IEnumerable<ILogWebhook> Consultar()
        {
            try
            {
                return UAUConnection.Query<LogWebhook>("SELECT * FROM LogWebhook", transaction: UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public ILogWebhook Consultar(int codigo)
        {
            try
            {
                // Null when no log has that code.
                ILogWebhook result = UAUConnection.QueryFirstOrDefault<LogWebhook>("SELECT * FROM LogWebhook WHERE Codigo_logwk = @Codigo", new { Codigo = codigo }, UAUTransaction);
                return result;
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<ILogWebhook> ConsultarPorWebhook(int codigo, DateTime? inicio = null, DateTime? final = null)
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT * FROM LogWebhook WHERE CodWebhook_logwk = @Codigo");
                if (inicio != null && final != null)
                {
                    query.AppendLine("AND Data_logwk >= @Inicio AND Data_logwk <= @Final");
                }
                else if (inicio != null && final == null)
                {
                    query.AppendLine("AND Data_logwk >= @Inicio");
                }
                return UAUConnection.Query<LogWebhook>(sql: query.ToString(), param: new { Codigo = codigo, Inicio = inicio, Final = final },transaction: UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public int ConsultarPorWebhookCount(int codigo)
        {
            try
            {
                // COUNT(*) always returns one row, so the result is 0 rather than missing when the
                // webhook has no logs.
                int result = UAUConnection.QueryFirstOrDefault<int>("SELECT COUNT(*) FROM LogWebhook WHERE CodWebhook_logwk = @Codigo", new { Codigo = codigo }, UAUTransaction);
                return (int)result;
            }
            catch
            {
                throw;
            }
        }

        public int Inserir(ILogWebhook entity)
        {
            try
            {
                // The key returned by Insert is cast to int. An entity that is not a LogWebhook
                // reaches Insert as null through the as cast.
                return (int)Insert(entity as LogWebhook);
            }
            catch
            {
                throw;
            }
        }

        public void Alterar(ILogWebhook entity)
        {
            try
            {
                Update(entity as LogWebhook);
            }
            catch
            {
                throw;
            }
        }

        public void ExcluirLogWebHook(int codigo)
        {
            try
            {
                // Deleting a code that does not exist raises no error, and the affected count is
                // discarded.
                UAUConnection.Execute("DELETE FROM LogWebhook WHERE Codigo_logwk = @Codigo", new { Codigo = codigo }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public void InserirEvento(IEventos entity)
        {
            try
            {
                // The key returned by Insert is discarded, and an entity that is not an Eventos
                // reaches Insert as null.
                Insert(entity as Eventos);
            }
            catch
            {
                throw;
            }
        }
    }
}
