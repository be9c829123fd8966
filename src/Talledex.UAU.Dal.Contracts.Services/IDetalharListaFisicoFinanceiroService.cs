/*
 * Declares one query returning the physical-financial detail of a budget for empresa, obra,
 * orcamento and a text list of selected inputs.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Dto;
    using System.Collections.Generic;

    public interface IDetalharListaFisicoFinanceiroService
    {
        IEnumerable<IDetalharListaFisicoFinanceiroDTO> BuscarDetalhamentoListaFisicoFinanceiro(short empresa, string obra, int orcamento, string InsumosSelecionados);
    }
}
