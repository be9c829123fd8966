/*
 * Maps the CurvaObraPercentualHist table, whose columns repeat those of IConstructionCurvePercent
 * with the same types under a _coph suffix, plus its own database-generated Id_coph.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CurvaObraPercentualHist")]
    public interface IConstructionCurvePercentHistory : IDataBase 
    {
        [Key]
        int Id_coph { get; set; }
        /// <summary>
        /// An int, the same type as Id_cop, and not itself marked as a key, so nothing here stops
        /// several rows from holding the same value.
        /// </summary>
        int IdCop_coph { get; set; }
        int Empresa_coph { get; set; }
        string Obra_coph { get; set; }
        DateTime Mes_coph { get; set; }
        decimal Percent_coph { get; set; }
        DateTime DataCad_coph { get; set; }
        string UsrCad_coph { get; set; }

    }
}
