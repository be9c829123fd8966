/*
 * Maps table ParcFinGerada with a six-part explicit key from Empresa_pfg through Tipo_pfg, so
 * every part must be set to address one row. IdParamVendaFin_pfg is an int, the same type as
 * NumParam_pvf in IParametroVendaFinanciamento; both amounts are decimal and every date is
 * non-nullable.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParcFinGerada")]
    public interface IParcelaFinanciamentoGerada : IDataBase
    {
        [ExplicitKey]
        short Empresa_pfg { get; set; }
        [ExplicitKey]
        string Obra_pfg { get; set; }
        [ExplicitKey]
        int NumVend_pfg { get; set; }
        [ExplicitKey]
        int NumParc_pfg { get; set; }
        [ExplicitKey]
        int NumParcGer_pfg { get; set; }
        [ExplicitKey]
        string Tipo_pfg { get; set; }
        DateTime Competencia_pfg { get; set; }
        DateTime DataVcto_pfg { get; set; }
        decimal ValorParc_pfg { get; set; }
        decimal ValorFinAtual_pfg { get; set; }
        DateTime DataCad_pfg { get; set; }
        DateTime DataCalc_pfg { get; set; }
        int IdParamVendaFin_pfg { get; set; }
        string UsrCad_pfg { get; set; }
    }
}
