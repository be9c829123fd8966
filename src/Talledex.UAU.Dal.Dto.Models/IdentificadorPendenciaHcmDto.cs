/*
 * Holds the identifying values for one entry: numeric keys (NumPfh, CodCif, CodCal, NumCad,
 * TipCol), optional group numbers, a title number, two dates, and the Empresa, Obra and process
 * values.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class IdentificadorPendenciaHcmDto : IIdentificadorPendenciaHcmDto
    {
        public int NumPfh { get; set; }
        public short CodCif { get; set; }
        public int CodCal { get; set; }
        public int NumCad { get; set; }
        public int TipCol { get; set; }
        /// <summary>
        /// These nullable ints and EmpresaProc and ProcGerado can be null. IniFer and DatDem are
        /// plain DateTime and default to DateTime.MinValue when unset.
        /// </summary>
        public int? GrupoPfhp { get; set; }
        public int? GrupoPfhpRateio { get; set; }
        public string NumTit_pfh { get; set; }
        public int CodFil { get; set; }
        public DateTime IniFer { get; set; }
        public DateTime DatDem { get; set; }
        public int CodFor_pfh { get; set; }
        public int? EmpresaProc { get; set; }
        public string ObraProc { get; set; }
        public int? ProcGerado { get; set; }
    }
}
