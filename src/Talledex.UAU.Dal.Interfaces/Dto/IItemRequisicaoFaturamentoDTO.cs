/*
 * Request item for faturamento with company and obra, item code and type, CAP, quantity, price and
 * total. It also carries sequence, freight, IPI, ICMS and differential ICMS values with
 * percentages, approval count, excluded flag, unit and notes, four comparison prices with supplier
 * code and description, request origin and numbers, and decimal-place counts.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IItemRequisicaoFaturamentoDTO
    {
        short Empresa { get; set; }
        string Obra { get; set; }
        string CodItem { get; set; }
        string DescItem { get; set; }
        Byte TipoItem { get; set; }
        string Cap { get; set; }
        /// <summary>
        /// Qtde, Preco and Total are all double here, while the item being recorded holds Total as
        /// decimal.
        /// </summary>
        double Qtde { get; set; }
        double Preco { get; set; }
        double Total { get; set; }
        int SeqItem { get; set; }
        byte TipoFrete { get; set; }
        double ValorIPI { get; set; }
        double PorcIPI { get; set; }
        double ValorICMS { get; set; }
        double PorcICMS { get; set; }
        double ValorDifIcms { get; set; }
        double PorcDifIcms { get; set; }
        /// <summary>
        /// QtdeAprovacao is an int count and Excluido is a byte flag, so an excluded test compares
        /// a number, not a bool.
        /// </summary>
        int QtdeAprovacao { get; set; }
        byte Excluido { get; set; }
        string Unidade { get; set; }
        string Observacao { get; set; }
        /// <summary>
        /// Each comparison price is followed by its supplier code and supplier description.
        /// </summary>
        double PrecoMin { get; set; }
        double CodFornMin { get; set; }
        string DescFornMin { get; set; }
        double PrecoMinGeral { get; set; }
        int CodFornMinGeral { get; set; }
        string DescFornMinGeral { get; set; }
        double PrecoFaturamento { get; set; }
        int CodFornFat { get; set; }
        string DescFornFat { get; set; }
        double PrecoMeta { get; set; }
        int CodFornMeta { get; set; }
        string DescFornMeta { get; set; }
        Byte OrigemReq { get; set; }
        Byte TipoFreteRequisicao { get; set; }
        int NumPedReq { get; set; }
        int NumReq { get; set; }
        /// <summary>
        /// These decimal-place counts are int, while IDadosFaturamentoGravarDto uses byte, so
        /// copying across needs a cast and values above 255 do not fit.
        /// </summary>
        int QtdeCasaDecQtd { get; set; }
        int QtdeCasaDecPreco { get; set; }
}
}
