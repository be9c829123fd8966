/*
 * Maps table OcorrenciaAutomaticaParcela where the int NumOca_oap and string TipoPar_oap are both
 * explicit keys, so the pair identifies a row.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("OcorrenciaAutomaticaParcela")]
    public interface IOcorrenciaAutomaticaParcela : IDataBase
    {
        [ExplicitKey]
        int NumOca_oap { get; set; }
        [ExplicitKey]
        string TipoPar_oap { get; set; }
    }
}
