/*
 * Declares one query that returns physical-financial detail rows for a company, works and budget,
 * limited to the selected inputs passed together in one string.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Obras.Planejamento.Interfaces.DetalharListaFisicoFinanceiro
{
    public interface IDetalharListaFisicoFinanceiro
    {
        IEnumerable<IDetalharListaFisicoFinanceiroDTO> BuscarDetalhamentoListaFisicoFinanceiro(short empresa, string obra, int orcamento, string InsumosSelecionados);
    }
}
