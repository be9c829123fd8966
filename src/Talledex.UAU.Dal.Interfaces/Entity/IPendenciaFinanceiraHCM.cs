/*
 * Describes a row of the PendenciaFinanceiraHCM table with Num_pfh as its single Key, and it does
 * not extend IDataBase. A small required core holds Num_pfh, NumIefh_pfh, the three Int16 company
 * and branch values, DhiPen_pfh, CodFor_pfh, the registration user and date, and the byte status
 * flags. A long tail of nullable values surrounds that core, and any of them may be absent.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    /// <summary>
    /// Interface para o título do processo enviado ao HCM.
    /// </summary>
    [Table("PendenciaFinanceiraHCM")]
    public interface IPendenciaFinanceiraHCM
    {
        [Key]
        int Num_pfh { get; set; }
        int NumIefh_pfh { get; set; }
        Int16 Empresa_pfh { get; set; }
        Int16 EmpresaHCM_pfh { get; set; }
        Int16 FilialHCM_pfh { get; set; }
        DateTime DhiPen_pfh { get; set; }
        string TipTit_pfh { get; set; }
        int CodFor_pfh { get; set; }
        string TipTis_pfh { get; set; }
        /// <summary>
        /// From here on most value-typed columns are nullable, so a missing code, date or amount
        /// stays null instead of becoming zero or DateTime.MinValue.
        /// </summary>
        Int16? CodCif_pfh { get; set; }
        string CodTrs_pfh { get; set; }
        string SerNfi_pfh { get; set; }
        DateTime? VncTit_pfh { get; set; }
        decimal? ValTit_pfh { get; set; }
        Int16? TipCol_pfh { get; set; }
        int? NumCad_pfh { get; set; }
        int? CodCal_pfh { get; set; }
        Int16? TipCal_pfh { get; set; }
        DateTime? IniPer_pfh { get; set; }
        DateTime? IniFer_pfh { get; set; }
        DateTime? DatDem_pfh { get; set; }
        Int16? CodDep_pfh { get; set; }
        Int16? CodSin_pfh { get; set; }
        int? RatGps_pfh { get; set; }
        string ObsTit_pfh { get; set; }
        string StsOpr_pfh { get; set; }
        string TipAgr_pfh { get; set; }
        int? CodRed_pfh { get; set; }
        int? CtaFin_pfh { get; set; }
        Int16? CodNtg_pfh { get; set; }
        string CodCcu_pfh { get; set; }
        int? CodRat_pfh { get; set; }
        Int16? OriGps_pfh { get; set; }
        int? CodOem_pfh { get; set; }
        DateTime? DatEnt_pfh { get; set; }
        DateTime? DatEmi_pfh { get; set; }
        string ModPag_pfh { get; set; }
        int? FilSap_pfh { get; set; }
        string GruCon_pfh { get; set; }
        Int16? CodRec_pfh { get; set; }
        int? TitTer_pfh { get; set; }
        Int64? CodUsu_pfh { get; set; }
        Int16? CodBan_pfh { get; set; }
        int? CodAge_pfh { get; set; }
        string NumTit_pfh { get; set; }
        string IdProc_pfh { get; set; }
        Int16? TipOpe_pfh { get; set; }
        string UsrCad_pfh { get; set; }
        DateTime DtCad_pfh { get; set; }
        /// <summary>
        /// Status_pfh, Anexos_pfh and StatusTituloHCM_pfh are plain bytes, so each reads as 0 when
        /// never assigned.
        /// </summary>
        byte Status_pfh { get; set; }
        string LogErros_pfh { get; set; }
        byte Anexos_pfh { get; set; }
        byte StatusTituloHCM_pfh { get; set; }
        /// <summary>
        /// This property ends in _pfhp and has the same name and type as Grupo_pfhp in
        /// IPendenciaFinanceiraHCMPagamento and IPendenciaFinanceiraHCMRateio.
        /// </summary>
        int? Grupo_pfhp { get; set; }
    }
}
