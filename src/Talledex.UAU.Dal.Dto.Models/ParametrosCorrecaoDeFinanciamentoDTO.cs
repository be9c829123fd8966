/*
 * Carries the settings for correcting one financing instalment: a history id, the instalment type,
 * number, value and date, the interest rate and its start date, the index and its date, grace
 * periods, and byte-typed Cobrar settings.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// No own members beyond the interface. GetType hides the base method and returns the same
    /// runtime type.
    /// </summary>
    public class ParametrosCorrecaoDeFinanciamentoDTO : IParametrosCorrecaoDeFinanciamentoDTO, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        /// <summary>
        /// IdHistorico_pvf, DataSegJuros_Prc and PorcSegJuros_pvf are nullable. The other numeric
        /// and date properties read 0 or DateTime.MinValue when they are not set.
        /// </summary>
        public int? IdHistorico_pvf { get; set; }
        public string Tipo_Prc { get; set; }
        public int NumParc_Prc { get; set; }
        public decimal Valor_Prc { get; set; }
        public decimal JurosParc_pvf { get; set; }
        public string ComoParc_Prc { get; set; }
        public string IdxReaj_pvf { get; set; }
        public byte AmortParc_pvf { get; set; }
        public byte BegEndParc_pvf { get; set; }
        public DateTime Data_Prc { get; set; }
        public DateTime DtJurParc_Prc { get; set; }
        public DateTime DtIdxParc_pvf { get; set; }
        public DateTime? DataSegJuros_Prc { get; set; }
        public decimal? PorcSegJuros_pvf { get; set; }
        public int CarenciaAtraso_pvf { get; set; }
        public int CarenciaAtrasoCorrecao_pvf { get; set; }
        /// <summary>
        /// These settings are bytes rather than bools, so any value from 0 to 255 is kept exactly
        /// as given.
        /// </summary>
        public byte CobrarJurosProRata_pvf { get; set; }
        public byte CobrarJurosProRataPrimeiroMes_pvf { get; set; }
        public byte CobrarCorrecao_pvf { get; set; }
        public byte CobrarJurosAtr_pvf { get; set; }
        public byte DtJurosComJuros_pvf { get; set; }
        public byte CobrarMulta_pvf { get; set; }
    }
}
