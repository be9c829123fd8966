/*
 * Exposes payment-process filter operations: each call opens its own SQL unit of work, asks it for
 * an IFiltroProcessosService and delegates to that service. Only the insert begins and commits a
 * transaction, while the queries run without Begin. No state is kept between calls.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Pagamentos.Interfaces;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;

namespace Talledex.UAU.Pagamentos.FiltroProcessos
{
    class FiltroProcessos : IFiltroProcessos
    {
        public void InserirConfigLayoutTela(IConfigLayoutTela obj)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IFiltroProcessosService>();
                // Begin comes before the insert so that Commit covers it; if the insert throws,
                // Commit is skipped and the unit of work is disposed uncommitted.
                unitOfWork.Begin();
                service.InsertConfigLayoutTela(obj);
                unitOfWork.Commit();
            }
        }

        public List<IBancos> ConsultarBancos()
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IFiltroProcessosService>();
                // ToList enumerates while the unit of work is still open, so callers never
                // enumerate after disposal.
                return service.ConsultarBancos().ToList();
            }
        }

        public List<IFormaPagamentoEletronico> ConsultarFormaPagamentoEletronico(int banco)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IFiltroProcessosService>();
                return service.ConsultarFormaPagamentoEletronico(banco).ToList();
            }
        }

        public List<ITipoPagamentoEletronico> ConsultarTipoPagamentoEletronico(string formas)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IFiltroProcessosService>();
                return service.ConsultarTipoPagamentoEletronico(formas).ToList();
            }
        }

        public IConfigLayoutTela ConsultarConfigLayoutTela(string codTela, string usrAtivo)
        {
            using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unitOfWork.NewService<IFiltroProcessosService>();
                // The single object is returned as it is, without materializing a list.
                return service.ConsultarConfigLayoutTela(codTela, usrAtivo);
            }
        }
    }
}
