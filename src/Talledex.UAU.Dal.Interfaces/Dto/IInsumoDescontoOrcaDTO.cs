/*
 * Discount entry for an insumo: its Id, IDInsumoOrca, the discount insumo with description, the
 * PorcDesc percentage, a due-date type with description, and registration date and user.
 */
using System;
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IInsumoDescontoOrcaDTO
    {
        Int32 ID { get; set; }
        Int32 IDInsumoOrca { get; set; }
        string InsumoDesconto { get; set; }
        string DescricaoInsumo { get; set; }
        double PorcDesc { get; set; }
        string TVencimento { get; set; }
        string DescVencimento { get; set; }
        DateTime DataCad { get; set; }
        string UsrCad { get; set; }
    }
}
