/*
 * Plain settable property bag implementing IAtualizarParametrosDto, with no logic of its own;
 * every value is supplied and read by callers.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class AtualizarParametrosDto : IAtualizarParametrosDto
    {
        #region CorrecaoFinanciamentoParam

        /// <summary>
        /// ListaVendas is not initialised here, so it stays null until a caller assigns a list.
        /// </summary>
        public List<IVendasCorrecaoDeFinanciamentoDTO> ListaVendas { get; set; }

        public string CodigoParcela { get; set; }

        /// <summary>
        /// The nullable decimal, int and byte properties can hold null, which is distinct from
        /// zero, when no value is given.
        /// </summary>
        public decimal? JurosParc { get; set; }

        public decimal? PorcSegJuros { get; set; }

        /// <summary>
        /// DtIdxParc is a non-nullable DateTime, so an unset instance holds DateTime.MinValue.
        /// </summary>
        public DateTime DtIdxParc { get; set; }

        public string IdxReaj { get; set; }

        public string CobrarCorrecao { get; set; }

        public string CobrarJurosAtraso { get; set; }

        public string CobrarJurosProRata { get; set; }

        public string CobrarJurosProRataPrimeiroMes { get; set; }

        public string DtJurosComJuros { get; set; }

        public string CobrarMulta { get; set; }

        public int? CarenciaAtraso { get; set; }

        public int? CarenciaAtrasoCorrecao { get; set; }

        public byte? AmortParc { get; set; }

        public byte? BegEnd { get; set; }


        #endregion



    }
}
