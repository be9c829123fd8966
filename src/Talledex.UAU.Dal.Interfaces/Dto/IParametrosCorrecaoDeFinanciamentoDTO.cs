/*
 * Extends IDataBase with one set of values that mixes _Prc and _pvf members: type, number, value,
 * date fields, a reajuste index code, grace periods and several settings stored as bytes.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParametrosCorrecaoDeFinanciamentoDTO : IDataBase
    {
        int? IdHistorico_pvf { get; set; }
        string Tipo_Prc { get; set; }
        int NumParc_Prc { get; set; }
        decimal Valor_Prc { get; set; }
        decimal JurosParc_pvf { get; set; }
        string ComoParc_Prc { get; set; }
        string IdxReaj_pvf { get; set; }
        byte AmortParc_pvf { get; set; }
        byte BegEndParc_pvf { get; set; }
        DateTime Data_Prc { get; set; }
        DateTime DtJurParc_Prc { get; set; }
        DateTime DtIdxParc_pvf { get; set; }
        /// <summary>
        /// DataSegJuros_Prc and PorcSegJuros_pvf are, with IdHistorico_pvf, the only nullable
        /// members, so readers must handle null for them.
        /// </summary>
        DateTime? DataSegJuros_Prc { get; set; }
        decimal? PorcSegJuros_pvf { get; set; }
        int CarenciaAtraso_pvf { get; set; }
        int CarenciaAtrasoCorrecao_pvf { get; set; }
        /// <summary>
        /// These Cobrar members and DtJurosComJuros_pvf are byte rather than bool, so the type
        /// itself allows any value from 0 to 255.
        /// </summary>
        byte CobrarJurosProRata_pvf { get; set; }
        byte CobrarJurosProRataPrimeiroMes_pvf { get; set; }
        byte CobrarCorrecao_pvf { get; set; }
        byte CobrarJurosAtr_pvf { get; set; }
        byte DtJurosComJuros_pvf { get; set; }
        byte CobrarMulta_pvf { get; set; }
    }
}
