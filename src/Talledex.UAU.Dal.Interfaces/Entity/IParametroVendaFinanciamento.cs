/*
 * Maps table ParamVendaFin with the single explicit key NumParam_pvf; Empresa_pvf, Obra_pvf and
 * NumVend_pvf are plain columns, so several rows may share them.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParamVendaFin")]
    public interface IParametroVendaFinanciamento : IDataBase
    {
        [ExplicitKey]
        int NumParam_pvf { get; set; }
        short Empresa_pvf { get; set; }
        string Obra_pvf { get; set; }
        int NumVend_pvf { get; set; }
        /// <summary>
        /// The five Cobrar properties are bool, so each is strictly on or off.
        /// </summary>
        bool CobrarMulta_pvf { get; set; }
        bool CobrarJurosAtr_pvf { get; set; }
        bool CobrarCorrecao_pvf { get; set; }
        bool CobrarJurosProRataPrimeiroMes_pvf { get; set; }
        bool CobrarJurosProRata_pvf { get; set; }
        /// <summary>
        /// JurosParc_pvf and PorcSegJuros_pvf are decimal, so a rate such as 0.65 stays exact
        /// rather than reading back as 0.649999976 as a float would.
        /// </summary>
        decimal JurosParc_pvf { get; set; }
        int IdHistorico_pvf { get; set; }
        byte AmortParc_pvf { get; set; }
        byte BegEndParc_pvf { get; set; }
        byte DtJurosComJuros_pvf { get; set; }
        int CarenciaAtraso_pvf { get; set; }
        int CarenciaAtrasoCorrecao_pvf { get; set; }
        DateTime DtIdxParc_pvf { get; set; }
        string IdxReaj_pvf { get; set; }
        decimal PorcSegJuros_pvf { get; set; }
        string TipoPar_pvf { get; set; }
    }
}
