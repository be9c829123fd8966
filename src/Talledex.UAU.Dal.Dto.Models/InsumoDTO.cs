/*
 * Holds one row of values: code, description, price, unit, three description texts, two Utiliza
 * flags and a stock quantity.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class InsumoDTO : IInsumoDTO
    {
        public string CodItem { get; set; }
        public string DescItem { get; set; }
        public double Preco { get; set; }
        public string Unidade { get; set; }
        public string DescCap { get; set; }
        public string DescCategMov { get; set; }
        public string DescTipoItem { get; set; }
        /// <summary>
        /// These two flags are strings, not bools, so they hold text exactly as supplied.
        /// </summary>
        public string UtilizaEmAcordo { get; set; }
        public string UtilizaEmLFF { get; set; }
        public double QtdeEstoque { get; set; }
    }
}
