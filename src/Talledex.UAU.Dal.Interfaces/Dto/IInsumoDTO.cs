/*
 * Insumo listing row with code, description, price, unit, several description texts and stock
 * quantity.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IInsumoDTO
    {
        string CodItem { get; set; }
        string DescItem { get; set; }
        double Preco { get; set; }
        string Unidade { get; set; }
        string DescCap { get; set; }
        string DescCategMov { get; set; }
        string DescTipoItem { get; set; }
        /// <summary>
        /// UtilizaEmAcordo and UtilizaEmLFF are strings, not bool, so their values are text.
        /// </summary>
        string UtilizaEmAcordo { get; set; }
        string UtilizaEmLFF { get; set; }
        double QtdeEstoque { get; set; }
    }
}
