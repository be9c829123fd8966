/*
 * Declares a flat row in which each coded member (Empresa, Obra, Orcamento, Contrato, Produto,
 * Item, Servico, Insumo) sits next to a matching Descricao string. Double quantities and amounts
 * follow, then byte settings and five dates.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICronogramaComprasDTO
    {
        short Empresa { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra { get; set; }
        string DescricaoObra { get; set; }

        int Orcamento { get; set; }
        string DescricaoOrcamento { get; set; }

        DateTime Mes { get; set; }

        int Contrato { get; set; }
        string DescricaoContrato { get; set; }

        int Produto { get; set; }
        string DescricaoProduto { get; set; }

        string Item { get; set; }
        string DescricaoItem { get; set; }

        string Servico { get; set; }
        string DescricaoServico { get; set; }

        string Insumo { get; set; }
        string DescricaoInsumo { get; set; }
        string UnidadeIns { get; set; }

        double Quantidade { get; set; }
        double Preco { get; set; }
        /// <summary>
        /// Total is stored on its own, so nothing here makes it equal Quantidade times Preco; an
        /// implementation has to set it.
        /// </summary>
        double Total { get; set; }
        /// <summary>
        /// Tipo, Controle, Origem and TipoPagamento are all bytes, so each can hold at most 256
        /// states.
        /// </summary>
        byte Tipo { get; set; }
        string CategoriaInsumo { get; set; }

        byte Controle { get; set; }

        byte Origem { get; set; }

        byte TipoPagamento { get; set; }

        /// <summary>
        /// All five dates are non-nullable, so a date that has not occurred reads as
        /// DateTime.MinValue rather than null.
        /// </summary>
        DateTime DataPedido { get; set; }
        DateTime DataOrdemCompra { get; set; }
        DateTime DataEntrega { get; set; }
        DateTime DataAplicacao { get; set; }
        DateTime DataPagamento { get; set; }
    }
}
