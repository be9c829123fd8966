/*
 * Changes and stores the payment form and type of HCM pending items, with each method opening its
 * own SQL unit of work. The two writes run in a transaction: AlterarFormaTipo turns the service's
 * numeric result into a bool and reports any failure as false, while GravarPagamentos aborts and
 * rethrows. BuscarPorPendencia is a read that lets exceptions through.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Contract;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.PendenciaFinanceira;
using Talledex.UAU.TeldeLin.HCM.Helpers;
using Talledex.UAU.TeldeLin.HCM.Interfaces;

namespace Talledex.UAU.TeldeLin.HCM.PendenciaFinanceira
{
    public class PendenciaFinanceiraHCMPagamento : IControlePendenciaFinanceiraHCMPagamento
    {
        public bool AlterarFormaTipo(string valForma, string valTipo, int numPendencia, int? numRateio = null, bool isAgrupado = false)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceProv = unitOfWork.NewService<IPendenciaFinanceiraHCMPagamentoService>();

                try
                {
                    unitOfWork.Begin();
                    // numRateio and isAgrupado are passed through unchanged, so the service
                    // decides whether one allocation, a grouped item or the whole pending item is
                    // changed.
                    int valorRetorno = _serviceProv.AlterarFormaTipo(valForma, valTipo, numPendencia, numRateio, isAgrupado);
                    unitOfWork.Commit();

                    // Any non-zero result counts as success, e.g. 3 gives true and 0 gives false,
                    // even after a commit.
                    return valorRetorno == 0 ? false : true;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                    // Errors are rolled back and reported only as false, so the caller never sees
                    // the exception.
                    return false;
                }
            }
        }

        public IPendenciaFinanceiraHCMPagamento BuscarPorPendencia(int Codigo, bool rateio)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceProv = unitOfWork.NewService<IPendenciaFinanceiraHCMPagamentoService>();

                // The rateio flag is passed through unchanged, so the service decides whether
                // Codigo is read as an allocation or a pending item number.
                return _serviceProv.BuscarPorPendencia(Codigo, rateio);
            }
        }
        public void GravarPagamentos(IList<IPendenciaFinanceiraHCMPagamento> lstPaga)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var _serviceProv = unitOfWork.NewService<IPendenciaFinanceiraHCMPagamentoService>();
                try
                {
                    unitOfWork.Begin();

                    // The whole list is saved in one transaction, so a failure on any payment
                    // undoes all of them before the exception is rethrown.
                    _serviceProv.Gravar(lstPaga);

                    unitOfWork.Commit();
                    return;
                }
                catch (Exception)
                {
                    unitOfWork.Abort();
                    throw;
                }
            }
        }
    }
}
