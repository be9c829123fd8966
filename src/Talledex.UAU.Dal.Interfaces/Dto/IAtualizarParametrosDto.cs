/*
 * Declares a parameter bundle that pairs a mutable list of IVendasCorrecaoDeFinanciamentoDTO items
 * with scalar settings. Most numbers are nullable, so an unset value stays distinct from zero, but
 * DtIdxParc is a plain DateTime.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IAtualizarParametrosDto
    {
        List<IVendasCorrecaoDeFinanciamentoDTO> ListaVendas { get; set; }
        string CodigoParcela { get; set; }
        decimal? JurosParc { get; set; }
        decimal? PorcSegJuros { get; set; }
        DateTime DtIdxParc { get; set; }
        string IdxReaj { get; set; }
        /// <summary>
        /// The Cobrar* and DtJurosComJuros settings are strings here, but the matching _prc members
        /// elsewhere are byte, short or bool, so they have to be converted.
        /// </summary>
        string CobrarCorrecao { get; set; }
        string CobrarJurosAtraso { get; set; }
        string CobrarJurosProRata { get; set; }
        string CobrarJurosProRataPrimeiroMes { get; set; }
        string DtJurosComJuros { get; set; }
        string CobrarMulta { get; set; }
        int? CarenciaAtraso { get; set; }
        int? CarenciaAtrasoCorrecao { get; set; }
        byte? AmortParc { get; set; }
        byte? BegEnd { get; set; }
    }
}
