/*
 * Declares the data-access contract for per-input budget parameters: reading and saving an input's
 * parameter DTO, listing due-date types, inputs and services, and managing an input's discounts.
 * An input is addressed by company, work, budget number and id, or by its id alone for discounts.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IInsumoOrcaParametrizacaoService
    {
        void GravarParametrosDoInsumo(IInsumoOrcaParametrizacaoDTO insumo);

        IInsumoOrcaParametrizacaoDTO NewInsOrcaParamDTO();

        IEnumerable<ITipoVencimentoDTO> ListarTiposDeVencimento();
        IInsumoOrcaParametrizacaoDTO ConsultarParametrosInsumoOrca(short empresa, string obra, int numOrcamento, int idCinsOrca);
        IEnumerable<IInsumosGeralPopUpDTO> ListarInsumos();
        IEnumerable<IInsumoDescontoOrcaDTO> ListarDescontosPorIDInsOrca(int idInsumoOrca);
        IEnumerable<IServicoOrcDTO> ListarServicosDoInsumo(short empresa, string obra, int numOrcamento, string codInsumo);
        /// <summary>
        /// Discount writes pair up: ExcluirDescontos removes by the input id, and IncluirDescontos
        /// takes an array of instances from NewInsOrcaDesconto.
        /// </summary>
        void ExcluirDescontos(int idInsumoOrca);
        IInsumoOrcaDesconto NewInsOrcaDesconto();
        void IncluirDescontos(IInsumoOrcaDesconto[] descontos);
        IEnumerable<IPlanilhaCronograma> ConsultarCronogramaOrcServico(int numPla);
    }
}
