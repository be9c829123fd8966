/*
 * Describes a service item with code, description, quantity, price, total, unit, category and
 * fiscal service data.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IServicoDTO
    {
        string CodItem { get; set; }
        string DescItem { get; set; }
        double Qtde { get; set; }
        double Preco { get; set; }
        /// <summary>
        /// Total is stored separately, and nothing in the contract computes it from Qtde and Preco.
        /// </summary>
        double Total { get; set; }
        string Unidade { get; set; }
        string DescCap { get; set; }
        string DescCategMov { get; set; }
        string CodServFiscal { get; set; }
        string DescServFiscal { get; set; }
        /// <summary>
        /// UtilizaEmAcordo is a string, not a bool.
        /// </summary>
        string UtilizaEmAcordo { get; set; }
    }
    
}
