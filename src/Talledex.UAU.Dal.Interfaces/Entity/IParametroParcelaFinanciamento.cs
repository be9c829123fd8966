/*
 * Maps table ParamParcFin keyed by the explicit NumParam_ppf; all four other columns are
 * non-nullable, so each always holds a value.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParamParcFin")]
    public interface IParametroParcelaFinanciamento : IDataBase
    {
        [ExplicitKey]
        int NumParam_ppf { get; set; }
        int TipoCusta_ppf { get; set; }
        int DiaVencimento_ppf { get; set; }
        DateTime Competencia_ppf { get; set; }
        byte PadraoCobrancaObra_ppf { get; set; }
    }
}
