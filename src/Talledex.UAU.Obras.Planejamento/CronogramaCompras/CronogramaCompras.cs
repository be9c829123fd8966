/*
 * Exposes three purchase-schedule queries. Each one opens its own SQL unit of work from
 * UauUnitOfWorkEx, gets an ICronogramaComprasService from it and returns that service's result
 * unchanged. No state is kept between calls, and no Begin or Commit is issued, so each method is
 * one delegated call. The using block disposes the unit of work as soon as the service call
 * returns or throws.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Obras.Planejamento.Interfaces.CronogramaCompras;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Obras.Planejamento.CronogramaCompras
{
    public class CronogramaCompras : ICronogramaCompras
    {
        public IEnumerable<IOrcamentoVincPLPopUPDTO> ListarOrcamentos(string usuario)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ICronogramaComprasService ccService = uow.NewService<ICronogramaComprasService>();
                return ccService.ListarOrcamentos(usuario);
            }
        }

        /// <summary>
        /// chavesOrcamento arrives as one string and is passed on as-is; nothing here splits or
        /// checks it.
        /// </summary>
        public DataTable ConsultarInsumosPendenciasCronogramaCompraOrc(string chavesOrcamento)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ICronogramaComprasService ccService = uow.NewService<ICronogramaComprasService>();
                return ccService.ConsultarInsumosPendenciasCronogramaCompraOrc(chavesOrcamento);
            }
        }

        public IEnumerable<IServicoValidacaoCronogramaOrcDTO> ConsultarServicosPendenciasCronogramaCompraOrc(string chavesOrcamento)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                ICronogramaComprasService ccService = uow.NewService<ICronogramaComprasService>();
                return ccService.ConsultarServicosPendenciasCronogramaCompraOrc(chavesOrcamento);
            }
        }
    }
}
