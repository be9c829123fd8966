/*
 * Defines the contract that AssistenteFaturamentoDireto implements through the Dal alias. Every
 * member returns a sequence of DTO interfaces except ObrigarItemContratoSelecaoVincFaturamento,
 * which returns a bool.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.ContratosObras.Interfaces.AssistenteFaturamentoDireto
{
    public interface IAssistenteFaturamentoDireto
    {
        /// <summary>
        /// A signature change here must also be made in AssistenteFaturamentoDireto and in the
        /// matching IAssistenteFaturamentoDiretoService method, because the class forwards its
        /// parameters one to one.
        /// </summary>
        IEnumerable<IContratoObraDTO> ListarContratosEmpObr(short empresa, string obra, int contrato, bool ConsiderarVlrAFaturar, bool blnFiltraSituacaoCtr, string filtros);

        IEnumerable<IDetalhesFaturamentoDiretoDto> ListarDetalhesFaturamentoDireto(short empresa, string obra, int contrato, bool ConsiderarVlrAFaturar);

		/// <summary>
		/// Empresas is a string here, unlike the short empresa used by most other members.
		/// </summary>
		IEnumerable<IFornecedorDTO> ListarFornecedores(string Empresas, string fornecedores, string filtro);

        IEnumerable<IInsumoDTO> ListarInsumosFaturamentoDireto(short empresa, string obra, string UFObra, string filtros);

        IEnumerable<IServicoDTO> ListarServicosFaturamentoDireto(short empresa, string obra, string UFObra, string filtros);

        IEnumerable<ICAPItemDTO> ListarCAP();

        IEnumerable<ICategoriaMovFinanceiraDTO> ListarCategoriaMovFinanceira();

        IEnumerable<IUnidadeItemDTO> ListarUnidadesPorInsumo(string CodInsumo);

        IEnumerable<IUnidadeItemDTO> ListarUnidades();

        /// <summary>
        /// mesPL and itensContrato are strings, so callers must pass them in whatever text form the
        /// implementation expects.
        /// </summary>
        IEnumerable<IInsumoPlanejamentoDTO> ListarInsumosPlanejamento(short empresa, string obra, int contrato, string mesPL, string itensContrato);

		IEnumerable<IItemContratoFaturamentoDTO> ListarItensContrato(short empresa, int contrato);

        IEnumerable<IItemPrecosComparativosDTO> ListarPrecosComparativosPorItensFat(short empresa, string obra, string UFObra, string CodItens);

        /// <summary>
        /// Keyed by empresa and contrato, the same pair that ListarItensContrato uses.
        /// </summary>
        bool ObrigarItemContratoSelecaoVincFaturamento(short empresa, int contrato);

        IEnumerable<IVinculoPLContrato> ConsultarVinculoPLContrato(short empresa, string obra, int contrato, byte tipoVinculo);

        IEnumerable<IRequisicaoFaturamentoDto> ListarRequisicoes(short empresa, string obra, string numRequisicoes, int numReqGeral);

        IEnumerable<IItemRequisicaoFaturamentoDTO> ListarItensRequisicao(short empresa, string obra, int numRequisicao, int numReqGeral);

        IEnumerable<IItemPedSiReqFaturamentoDTO> ListarItemPedSiRequisicao(short empresa, string obra, int numRequisicao, int numReqGeral);
    }
}
