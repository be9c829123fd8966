/*
 * Reads and maintains webhook registrations in SQL Server with Dapper, using the connection and
 * transaction held by the base class. Each read joins Webhook to EventoWebhook on the event code,
 * so every row carries both the webhook and its event columns mapped into WebhookEventoDTO. The
 * reads differ only in filtering by webhook code, event code or event name. Insert and update go
 * through the base class helpers, and delete runs a direct statement. Every call runs inside the
 * constructor's transaction, so commit and rollback belong to its owner.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;
using System.Data;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    public class WebhookService : UauSqlServiceBase, IWebhookService
    {
        /// <summary>
        /// The transaction must stay open while this service is used, since every statement passes
        /// it along.
        /// </summary>
        public WebhookService(IDbTransaction transaction) : base(transaction)
        {

        }

        public IEnumerable<IWebhookEventoDTO> Consultar()
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT * FROM Webhook AS w");
                query.AppendLine("INNER JOIN dbo.EventoWebhook AS ew");
                query.AppendLine("ON ew.Codigo_ewk = w.CodigoEvento_whook");

                // The inner join leaves out any webhook whose event code has no EventoWebhook row.
                return UAUConnection.Query<WebhookEventoDTO>(query.ToString(), transaction: UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IWebhookEventoDTO Consultar(int codigo)
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT * FROM Webhook AS w");
                query.AppendLine("INNER JOIN dbo.EventoWebhook AS ew");
                query.AppendLine("ON ew.Codigo_ewk = w.CodigoEvento_whook");
                query.AppendLine("WHERE w.Codigo_whook = @Codigo");

                // Returns null when no webhook has that code.
                return UAUConnection.QueryFirstOrDefault<WebhookEventoDTO>(query.ToString(), new { Codigo = codigo }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IWebhookEventoDTO> ConsultarPorEvento(int codigoEvento)
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT * FROM Webhook AS w");
                query.AppendLine("INNER JOIN dbo.EventoWebhook AS ew");
                query.AppendLine("ON ew.Codigo_ewk = w.CodigoEvento_whook");
                query.AppendLine("WHERE w.CodigoEvento_whook = @CodigoEvento");

                // An event with no webhooks yields an empty sequence.
                return UAUConnection.Query<WebhookEventoDTO>(query.ToString(), new { CodigoEvento = codigoEvento }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IWebhookEventoDTO> ConsultarWebhookPorNomeEvento(string nomeEvento)
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT * FROM Webhook AS w");
                query.AppendLine("INNER JOIN dbo.EventoWebhook AS ew");
                query.AppendLine("ON ew.Codigo_ewk = w.CodigoEvento_whook");
                // The name must match Evento_ewk exactly, as the column's collation compares it.
                query.AppendLine("WHERE ew.Evento_ewk = @NomeEvento");

                return UAUConnection.Query<WebhookEventoDTO>(query.ToString(), new { NomeEvento = nomeEvento }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public int Inserir(IWebhook entity)
        {
            try
            {
                // The value returned by the base Insert is cast to int.
                return (int)Insert(entity as Webhook);
            }
            catch
            {
                throw;
            }
        }
        public void Alterar(IWebhook entity)
        {
            try
            {
                Update(entity as Webhook);
            }
            catch
            {
                throw;
            }
        }

        public void Excluir(int codigo)
        {
            try
            {
                // A code that does not exist affects no rows and raises no error.
                UAUConnection.Execute("DELETE FROM Webhook WHERE Codigo_whook = @Codigo",
                    new { Codigo = codigo }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

    }
}
