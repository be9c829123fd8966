/*
 * Describes a row of PendenciaFinanceiraHCMRateio keyed by Num_pfhr, and it does not extend
 * IDataBase. Many title columns from IPendenciaFinanceiraHCM repeat here with the _pfhr suffix,
 * alongside project, phase and amount fields. Besides column values it carries two object
 * references, a payment and a supplier person, so one instance can hold an allocation together
 * with its related records.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Interface para rateio do título do processo enviado ao HCM.
    /// </summary>
    [Table("PendenciaFinanceiraHCMRateio")]
    public interface IPendenciaFinanceiraHCMRateio
    {
        [Key]
        int Num_pfhr { get; set; }
        /// <summary>
        /// NumPfh_pfhr is a required int, the same type as Num_pfh, whereas NumPfh_pfhp in the
        /// payment contract is nullable.
        /// </summary>
        int NumPfh_pfhr { get; set; }
        DateTime DhiPen_pfhr { get; set; }
        string TipTit_pfhr { get; set; }
        int CodFor_pfhr { get; set; }
        int? CodRat_pfhr { get; set; }
        string CodCcu_pfhr { get; set; }
        int CodPrj_pfhr { get; set; }
        Int16 CodFas_pfhr { get; set; }
        int CodRed_pfhr { get; set; }
        int CtaFin_pfhr { get; set; }
        string TipTis_pfhr { get; set; }
        Int16? CodCif_pfhr { get; set; }
        string CodTrs_pfhr { get; set; }
        string SerNfi_pfhr { get; set; }
        DateTime? VncTit_pfhr { get; set; }
        Int16? TipCol_pfhr { get; set; }
        int? NumCad_pfhr { get; set; }
        int? CodCal_pfhr { get; set; }
        DateTime? IniPer_pfhr { get; set; }
        DateTime? IniFer_pfhr { get; set; }
        DateTime? DatDem_pfhr { get; set; }
        Int16? CodDep_pfhr { get; set; }
        Int16? CodSin_pfhr { get; set; }
        int? RatGps_pfhr { get; set; }
        string StsOpr_pfhr { get; set; }
        string TipAgr_pfhr { get; set; }
        Int16? CodNtg_pfhr { get; set; }
        decimal? ValRat_pfhr { get; set; }
        string NumTit_pfhr { get; set; }
        Int16? OriGps_pfhr { get; set; }
        int? CodOem_pfhr { get; set; }
        DateTime? DatEnt_pfhr { get; set; }
        DateTime? DatEmi_pfhr { get; set; }
        string ModPag_pfhr { get; set; }
        int? FilSap_pfhr { get; set; }
        /// <summary>
        /// TipCif_pfhr is a non-nullable Int16 while CodCif_pfhr is nullable, so an unset
        /// TipCif_pfhr reads as 0.
        /// </summary>
        Int16 TipCif_pfhr { get; set; }
        Int64? CodUsu_pfhr { get; set; }
        string UsrCad_pfhr { get; set; }
        DateTime DtCad_pfhr { get; set; }
        byte Status_pfhr { get; set; }
        string LogErros_pfhr { get; set; }
        /// <summary>
        /// Anexos_pfhr is a string here, whereas Anexos_pfh in the title contract is a byte.
        /// </summary>
        string Anexos_pfhr { get; set; }
        int? Grupo_pfhp { get; set; }
        /// <summary>
        /// Pagamento and FornecedorObj are typed by interfaces rather than scalar column types, and
        /// each stays null until something assigns it.
        /// </summary>
        IPendenciaFinanceiraHCMPagamento Pagamento { get; set; }
        IPessoas FornecedorObj { get; set; }
    }
}
