/*
 * Declares the queries behind direct billing. They list contracts and their billing details for a
 * company, site and contract, and list suppliers, and inputs and services filtered by the site's
 * state. They also cover units, lookup tables, planning inputs, contract items, comparative prices
 * and planning links, plus requisitions with their items and order entries.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IAssistenteFaturamentoDiretoService
    {
        IEnumerable<IContratoObraDTO> ListarContratosEmpObr(short empresa, string obra, int contrato, bool ConsiderarVlrAFaturar, bool blnFiltraSituacaoCtr, string filtros);
        IEnumerable<IDetalhesFaturamentoDiretoDto> ListarDetalhesFaturamentoDireto(short empresa, string obra, int contrato, bool ConsiderarVlrAFaturar);
        /// <summary>
        /// Takes companies and suppliers as strings rather than numeric codes, unlike the short
        /// company codes used by most members here.
        /// </summary>
        IEnumerable<IFornecedorDTO> ListarFornecedores(string Empresas, string fornecedores, string filtro);
        IEnumerable<IInsumoDTO> ListarInsumosFaturamentoDireto(short empresa, string obra, string UFObra, string filtros);
        IEnumerable<IServicoDTO> ListarServicosFaturamentoDireto(short empresa, string obra, string UFObra, string filtros);
        IEnumerable<IUnidadeItemDTO> ListarUnidadesPorInsumo(string CodInsumo);
        /// <summary>
        /// Has no input code, unlike ListarUnidadesPorInsumo above, which takes one as a string.
        /// </summary>
        IEnumerable<IUnidadeItemDTO> ListarUnidades();
        IEnumerable<ICAPItemDTO> ListarCAP();
        IEnumerable<ICategoriaMovFinanceiraDTO> ListarCategoriaMovFinanceira();
        /// <summary>
        /// The planning month and the contract items are each passed as a string rather than as
        /// typed values.
        /// </summary>
        IEnumerable<IInsumoPlanejamentoDTO> ListarInsumosPlanejamento(short empresa, string obra, int contrato, string mesPL, string itensContrato);
        IEnumerable<IItemContratoFaturamentoDTO> ListarItensContrato(short empresa, int contrato);
        /// <summary>
        /// The items to price are passed together as one string, alongside the site's state.
        /// </summary>
        IEnumerable<IItemPrecosComparativosDTO> ListarPrecosComparativosPorItensFat(short empresa, string obra, string UFObra, string CodItens);
        /// <summary>
        /// Returns a single flag for one company and contract instead of a list.
        /// </summary>
        bool ObrigarItemContratoSelecaoVincFaturamento(short empresa, int contrato);
        /// <summary>
        /// The link kind is selected by a byte value.
        /// </summary>
        IEnumerable<IVinculoPLContrato> ConsultarVinculoPLContrato(short empresa, string obra, int contrato, byte tipoVinculo);
        IEnumerable<IRequisicaoFaturamentoDto> ListarRequisicoes(short empresa, string obra, string numRequisicoes, int numReqGeral);
        IEnumerable<IItemRequisicaoFaturamentoDTO> ListarItensRequisicao(short empresa, string obra, int numRequisicao, int numReqGeral);
        IEnumerable<IItemPedSiReqFaturamentoDTO> ListarItemPedSiRequisicao(short empresa, string obra, int numRequisicao, int numReqGeral);
    }
}
