/*
 * Maps the ConfigGeracaoReajusteAutomaticoProcObras table, keyed by the caller-supplied
 * ExplicitKey Num_cgrapo; NumCgrap_cgrapo is an int, the same type as Num_cgrap on
 * IConfigGeracaoReajusteAutomaticoProc.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ConfigGeracaoReajusteAutomaticoProcObras")]
    public interface IConfigGeracaoReajusteAutomaticoProcObras : IDataBase
    {
        [ExplicitKey]
        int Num_cgrapo { get; set; }
        int NumCgrap_cgrapo { get; set; }
        short Empresa_cgrapo { get; set; }
        string Obra_cgrapo { get; set; }
        DateTime DataCad_cgrapo { get; set; }
        string UsrCad_cgrapo { get; set; }

    }
}
