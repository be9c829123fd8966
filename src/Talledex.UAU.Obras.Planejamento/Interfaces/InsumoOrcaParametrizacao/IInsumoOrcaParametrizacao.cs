/*
 * Declares the operations for a budget input's parameters: reading and saving them, listing expiry
 * types, inputs and the services that use an input, managing its discounts, and reading a schedule
 * by sheet number.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Obras.Planejamento.Interfaces.InsumoOrcaParametrizacao
{
    public interface IInsumoOrcaParametrizacao
    {
        void GravarParametrosDoInsumo(IInsumoOrcaParametrizacaoDTO insumo);
        IInsumoOrcaParametrizacaoDTO NewInsOrcaParamDTO();
        IEnumerable<ITipoVencimentoDTO> ListarTiposDeVencimento();
        IInsumoOrcaParametrizacaoDTO ConsultarParametrosInsumoOrca(short empresa, string obra, int numOrcamento, int idCinsOrca);
        IEnumerable<IInsumosGeralPopUpDTO> ListarInsumos();
        IEnumerable<IInsumoDescontoOrcaDTO> ListarDescontosPorIDInsOrca(int idInsumoOrca);
        IEnumerable<IServicoOrcDTO> ListarServicosDoInsumo(short empresa, string obra, int numOrcamento, string codInsumo);
        /// <summary>
        /// Discounts are removed by input id and added as an array of entities built with
        /// NewInsOrcaDesconto.
        /// </summary>
        void ExcluirDescontos(int idInsumoOrca);
        IInsumoOrcaDesconto NewInsOrcaDesconto();
        void IncluirDescontos(IInsumoOrcaDesconto[] descontos);
        IEnumerable<IPlanilhaCronograma> ConsultarCronogramaOrcServico(int numPla);
    }
}
