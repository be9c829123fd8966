/*
 * Bundles the values in the TELA region (codes, descriptions, a consumed percentage and the
 * Orcado, Vinculado and Saldo amounts) with the FILTROS values and a decimal places count. It has
 * no logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DetalharListaFisicoFinanceiroDTO : IDetalharListaFisicoFinanceiroDTO
    {
        #region TELA

        public string CodigoIns { get; set; }
        public string DescricaoInsCompra { get; set; }
        /// <summary>
        /// PercentualConsumido, Orcado, Vinculado and Saldo are stored as given, and nothing here
        /// derives Saldo or the percentage from the other amounts.
        /// </summary>
        public double PercentualConsumido { get; set; }
        public double Orcado { get; set; }
        public double Vinculado { get; set; }
        public double Saldo { get; set; }

        public string CodigoInsOrc { get; set; }
        public string DescricaoInsOrc { get; set; }
        public string Controle { get; set; }
        public string Unidade { get; set; }
        #endregion

        #region FILTROS

        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int ProdutoPL { get; set; }
        public int ContratoPL { get; set; }
        public string Item { get; set; }
        public string DescricaoItem { get; set; }
        public string Servico { get; set; }
        public string DescricaoServico { get; set; }
        public string InsumoPL { get; set; }
        public double Pedido { get; set; }
        public double Compra { get; set; }
        public double Contrato { get; set; }
        #endregion

        /// <summary>
        /// This value is only stored, and no property here is rounded to it.
        /// </summary>
        public int CasasDecimais { get; set; }

    }
}
