/*
 * Contract item row for faturamento: item number, code, description, unit, category, contract code
 * and object.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IItemContratoFaturamentoDTO
    {
        int ItemContrato { get; set; }
        string CodItem { get; set; }
        string DescItem { get; set; }
        string UnidItem { get; set; }
        string DescCategoria { get; set; }
        int CodContrato { get; set; }
        string ObjetoContrato { get; set; }
    }
}
