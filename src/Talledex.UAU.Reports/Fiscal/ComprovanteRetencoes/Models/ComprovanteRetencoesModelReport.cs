/*
 * Holds everything a retention receipt report shows: header texts and logo, the paying source, a
 * second section with two label/value pairs, titles for a five-column grid with its rows, and
 * closing texts. Every value except the logo, the receipt type number and the description flag is
 * a string, amounts included, so any formatting is done before the values are stored here.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Models
{
    public class ComprovanteRetencoesGridItemModel
    {
        public string Mes { get; set; }
        public string CodRetencao { get; set; }
        public string Descricao { get; set; }
        public string ValorPago { get; set; }
        public string ValorRetido { get; set; }
    }

    public class ComprovanteRetencoesModelReport
    {
        public int TipoComprovante { get; set; }
        public System.Drawing.Image Logo { get; set; }
        public string TituloDocumento { get; set; }
        public string AnoCalendario { get; set; }
        public string TextoMinisterio { get; set; }
        public string FontePagNomeLabel { get; set; }
        public string FontePagNome { get; set; }
        public string FontePagCnpj { get; set; }
        public string TituloSecao2 { get; set; }
        public string PjCol1Label { get; set; }
        public string PjCol1Valor { get; set; }
        public string PjCol2Label { get; set; }
        public string PjCol2Valor { get; set; }
        public string TituloSecao3 { get; set; }
        public string GridHeaderCol1 { get; set; }
        public string GridHeaderCol2 { get; set; }
        public string GridHeaderCol3 { get; set; }
        public string GridHeaderCol4 { get; set; }
        public string GridHeaderCol5 { get; set; }
        public bool MostrarColunaDescricao { get; set; }
        /// <summary>
        /// Starts as an empty list, so code can read or append rows without a null check unless
        /// null is assigned to it.
        /// </summary>
        public List<ComprovanteRetencoesGridItemModel> GridItens { get; set; } = new List<ComprovanteRetencoesGridItemModel>();
        public string InformacoesComplementares { get; set; }
        public string NomeResponsavel { get; set; }
        public string DataResponsavel { get; set; }
        public string TextoAprovacao { get; set; }
    }
}
