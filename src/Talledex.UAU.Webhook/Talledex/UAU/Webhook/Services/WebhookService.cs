/*
 * Implements IWebhookService by passing each call to the data-layer service of the same name.
 * Every method opens its own SQL unit of work, gets the data-layer service from it, and disposes
 * it on exit, so calls share no state. Reads make no explicit transaction calls. Inserir, Alterar
 * and Excluir call Begin before the data-layer call and Commit after it.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Webhook.Interfaces;

namespace Talledex.UAU.Webhook.Services
{
    public class WebhookService : IWebhookService
    {
        public IEnumerable<IWebhookEventoDTO> Consultar()
        {
            try
            {
                // Each call gets a fresh unit of work, and the using block disposes it even when
                // the query throws.
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // The name is qualified because this class's own interface is also called
                    // IWebhookService.
                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    return service.Consultar();
                }
            }
            catch
            {
                // The bare throw rethrows the original exception with its stack trace intact.
                throw;
            }
        }

        public IWebhookEventoDTO Consultar(int codigo)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    return service.Consultar(codigo);
                }
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IWebhookEventoDTO> ConsultarPorEvento(int codigo)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    // The integer is passed through as an event code, and the result can hold
                    // several entries.
                    return service.ConsultarPorEvento(codigo);
                }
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
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    // nomeEvento is passed through untouched, with no null or empty check at this
                    // level.
                    return service.ConsultarWebhookPorNomeEvento(nomeEvento);
                }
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
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // Begin opens the transaction that Commit closes below; if Inserir throws,
                    // Commit is skipped and the unit of work is only disposed.
                    unitOfWork.Begin();

                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    int retorno = service.Inserir(entity);

                    unitOfWork.Commit();

                    // The value from the data layer reaches the caller only after Commit has
                    // returned.
                    return retorno;
                }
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
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // As in Inserir, an exception from Alterar skips Commit and leaves only the
                    // disposal.
                    unitOfWork.Begin();

                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    service.Alterar(entity);

                    unitOfWork.Commit();
                }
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
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // As in Inserir, an exception from Excluir skips Commit and leaves only the
                    // disposal.
                    unitOfWork.Begin();

                    var service = unitOfWork.NewService<Dal.Contracts.Services.IWebhookService>();

                    service.Excluir(codigo);

                    unitOfWork.Commit();
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
