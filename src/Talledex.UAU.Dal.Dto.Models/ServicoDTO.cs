/*
 * Property-only item row with string codes and descriptions. Total is stored, not computed from
 * Qtde and Preco, so the three values are independent here.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ServicoDTO : IServicoDTO
    {
        public string CodItem { get; set; }
        public string DescItem { get; set; }
        public double Qtde { get; set; }
        public double Preco { get; set; }
        public double Total { get; set; }
        public string Unidade { get; set; }
        public string DescCap { get; set; }
        public string DescCategMov { get; set; }
        public string CodServFiscal { get; set; }
        public string DescServFiscal { get; set; }
        public string UtilizaEmAcordo { get; set; }
    }
}
