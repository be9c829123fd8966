/*
 * Maps table ParamStatusCobExcluida keyed by NumParam_psce; IdParamParcFin_psce is an int, the
 * same type as NumParam_ppf in IParametroParcelaFinanciamento.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParamStatusCobExcluida")]
    public interface IParametroStatusCobrancaExcluida : IDataBase
    {
        [ExplicitKey]
        int NumParam_psce { get; set; }
        int IdParamParcFin_psce { get; set; }
        int IdStatusCobranca_psce { get; set; }
    }
}
