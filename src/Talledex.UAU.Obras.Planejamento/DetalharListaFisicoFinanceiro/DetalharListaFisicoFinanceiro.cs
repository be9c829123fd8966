/*
 * Forwards a detail lookup to IDetalharListaFisicoFinanceiroService inside a newly created SQL
 * unit of work, passing empresa, obra, orcamento and InsumosSelecionados straight through, and
 * disposes the unit of work once the call returns.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Obras.Planejamento.Interfaces.DetalharListaFisicoFinanceiro;
using System.Collections.Generic;
using Dto = Talledex.UAU.Dal.Interfaces.Dto;
using Entity = Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Obras.Planejamento.DetalharListaFisicoFinanceiro
{
    public class DetalharListaFisicoFinanceiro : IDetalharListaFisicoFinanceiro
    {
        public IEnumerable<IDetalharListaFisicoFinanceiroDTO> BuscarDetalhamentoListaFisicoFinanceiro(short empresa, string obra, int orcamento, string InsumosSelecionados)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDetalharListaFisicoFinanceiroService detListFisFinService = uow.NewService<IDetalharListaFisicoFinanceiroService>();
                // No Begin or Commit is called on this path, and the service result is returned
                // without filtering.
                return detListFisFinService.BuscarDetalhamentoListaFisicoFinanceiro(empresa, obra, orcamento, InsumosSelecionados);
            }
        }
    }
}
