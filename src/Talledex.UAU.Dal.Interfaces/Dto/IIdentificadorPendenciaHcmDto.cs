/*
 * Describes one HCM pending entry: its number, codes, registration, collaborator type and filial.
 * It also carries two nullable group numbers, two dates, a title number, a supplier code and
 * nullable process company and generated process.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IIdentificadorPendenciaHcmDto
    {
        Int32 NumPfh { get; set; }
        Int16 CodCif { get; set; }
        Int32 CodCal { get; set; }
        Int32 NumCad { get; set; }
        Int32 TipCol { get; set; }
        /// <summary>
        /// The two group fields are nullable Int32, so a row may have no group or no rateio group.
        /// </summary>
        Int32? GrupoPfhp { get; set; }
        Int32? GrupoPfhpRateio { get; set; }
        Int32 CodFil { get; set; }
        /// <summary>
        /// IniFer and DatDem are non-nullable DateTime, so a missing date must still hold some
        /// value, such as default.
        /// </summary>
        DateTime IniFer { get; set; }
        DateTime DatDem { get; set; }
        string NumTit_pfh { get; set; }
        Int32 CodFor_pfh { get; set; }
        Int32? EmpresaProc { get; set; }
        string ObraProc { get; set; }
        Int32? ProcGerado { get; set; }
    }
}
