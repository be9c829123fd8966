/*
 * Maps the ConfigGeracaoReajusteAutomaticoProc table through the Table attribute, exposing one
 * row's columns as settable properties on an IDataBase-derived contract.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ConfigGeracaoReajusteAutomaticoProc")]
    public interface IConfigGeracaoReajusteAutomaticoProc : IDataBase
    {
        /// <summary>
        /// Marked ExplicitKey rather than Key, so under the Dapper.Contrib convention these
        /// attributes follow, the caller sets Num_cgrap before insert instead of the database
        /// generating it.
        /// </summary>
        [ExplicitKey]
        int Num_cgrap { get; set; }
        string Descricao_cgrap { get; set; }
        string Cap_cgrap { get; set; }
        string HistContabil_cgrap { get; set; }
        DateTime DataCad_cgrap { get; set; }
        string UsrCad_cgrap { get; set; }
        int PeriodoCorrecao_cgrap { get; set; }

    }
}
