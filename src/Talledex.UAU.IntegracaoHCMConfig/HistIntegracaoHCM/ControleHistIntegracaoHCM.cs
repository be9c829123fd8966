/*
 * Wraps the HCM integration history service so callers never handle data sessions. Every method
 * opens a fresh SQL unit of work in a using block, gets IHistIntegracaoHCMService from it, and
 * disposes the unit of work before returning. The two writes run inside Begin/Commit, and on any
 * exception they call Abort and then rethrow. The two reads call the service without starting a
 * transaction.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces;

namespace Talledex.UAU.IntegracaoHCMConfig.HistIntegracaoHCM
{
    public class ControleHistIntegracaoHCM : IControleHistIntegracaoHCM
    {
        /// <summary>
        /// The filters, including null ones, are handed to the service unchanged, and its result is
        /// returned as is.
        /// </summary>
        public IEnumerable<IHistIntegracaoHCMDto> ListarComFiltroTela(int? empresa, byte? enumTipoIntegracao, byte? enumStatus, DateTime dataInicio, DateTime dataFim, string usuarioLogado)
        {
            using (var data = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return data.NewService<IHistIntegracaoHCMService>().ListarComFiltroTela(empresa, enumTipoIntegracao, enumStatus, dataInicio, dataFim, usuarioLogado);
            }
        }

        public bool AtualizaItem(IHistIntegracaoHCM value)
        {
            using (var data = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                try
                {
                    var dal = data.NewService<IHistIntegracaoHCMService>();

                    data.Begin();

                    // The result is true only when the service reports a non-zero value. Commit
                    // still runs when the service reports zero, so false does not mean the
                    // transaction was rolled back.
                    var retorno = dal.Atualizar(value) != 0;

                    data.Commit();

                    return retorno;
                }
                catch (Exception)
                {
                    // Abort undoes the open transaction, and throw; then rethrows the same
                    // exception with its stack trace intact.
                    data.Abort();
                    throw;
                }
            }
        }

        public bool Inserir(IHistIntegracaoHCM value)
        {
            using (var data = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                try
                {
                    var dal = data.NewService<IHistIntegracaoHCMService>();

                    data.Begin();

                    var retorno = dal.Insert(value) != 0;

                    data.Commit();

                    return retorno;
                }
                catch (Exception)
                {
                    data.Abort();
                    throw;
                }
            }
        }

        /// <summary>
        /// Opens a unit of work only to get a new item from the service; nothing is saved here.
        /// </summary>
        public IHistIntegracaoHCM ObtemInstanciaItem()
        {
            using (var data = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return data.NewService<IHistIntegracaoHCMService>().ObtemInstanciaItem();
            }
        }
    }
}
