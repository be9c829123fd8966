/*
 * Flat row for one requisition item: quantity, price, total, tax values, and four reference
 * prices, each tied to a supplier code and name. It holds data only.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ItemRequisicaoFaturamentoDTO : IItemRequisicaoFaturamentoDTO
    {
        public Int16 Empresa { get; set; }
        public String Obra { get; set; }
        public String CodItem { get; set; }
        public String DescItem { get; set; }
        public String Cap { get; set; }
        public Double Qtde { get; set; }
        public Double Preco { get; set; }
        /// <summary>
        /// Total is stored as assigned; nothing here derives it from Qtde and Preco. Changing
        /// either one leaves Total stale until the caller sets it again.
        /// </summary>
        public Double Total { get; set; }
        public Int32 SeqItem { get; set; }
        public Byte TipoFrete { get; set; }
        public Double ValorIPI { get; set; }
        public Double PorcIPI { get; set; }
        public Double ValorICMS { get; set; }
        public Double PorcICMS { get; set; }
        public Double ValorDifIcms { get; set; }
        public Double PorcDifIcms { get; set; }
        public Int32 QtdeAprovacao { get; set; }
        public String Unidade { get; set; }
        public String Observacao { get; set; }
        /// <summary>
        /// Each reference price pairs a Double with a supplier code and description. An unset price
        /// reads as 0, which cannot be told apart from a real zero.
        /// </summary>
        public Double PrecoMin { get; set; }
        public Double CodFornMin { get; set; }
        public String DescFornMin { get; set; }
        public Double PrecoMinGeral { get; set; }
        public Int32 CodFornMinGeral { get; set; }
        public String DescFornMinGeral { get; set; }
        public Double PrecoFaturamento { get; set; }
        public Int32 CodFornFat { get; set; }
        public String DescFornFat { get; set; }
        public Double PrecoMeta { get; set; }
        public Int32 CodFornMeta { get; set; }
        public String DescFornMeta { get; set; }
        public Byte OrigemReq { get; set; }
        public Byte TipoFreteRequisicao { get; set; }
        public Int32 NumPedReq { get; set; }
        public Int32 NumReq { get; set; }
        public Byte Excluido { get; set; }
        public Byte TipoItem { get; set; }
        /// <summary>
        /// These two Int32 counts are not applied to Qtde or Preco by this class.
        /// </summary>
        public Int32 QtdeCasaDecQtd { get; set; }
        public Int32 QtdeCasaDecPreco { get; set; }
    }
}
