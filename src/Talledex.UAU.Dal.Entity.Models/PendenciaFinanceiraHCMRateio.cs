/*
 * Holds one row of the PendenciaFinanceiraHCMRateio table as a data contract and gives it value
 * equality over its column properties. Each scalar property has a DataMember whose name equals the
 * property name, so serialized names match the code. The two object-valued properties have no
 * DataMember and are left out of serialization. Equals and GetHashCode go through the same field
 * list, which keeps equal objects hashing alike only while both lists are edited together.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Equality is by value over the listed columns, not by Num_pfhr alone. Two instances with the
    /// same key but one differing column therefore compare unequal.
    /// </summary>
    [Table("PendenciaFinanceiraHCMRateio")]
    [DataContract]
    public class PendenciaFinanceiraHCMRateio : IPendenciaFinanceiraHCMRateio
    {
        /// <summary>
        /// Num_pfhr is the only [Key]-marked property here. Being a non-nullable Int32, an instance
        /// that was never assigned holds 0 rather than null.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_pfhr")]
        public Int32 Num_pfhr { get; set; }
        /// <summary>
        /// Like the key, this Int32 defaults to 0 when unset, and Equals cannot tell that default
        /// apart from a stored 0.
        /// </summary>
        [DataMember(Name = "NumPfh_pfhr")]
        public Int32 NumPfh_pfhr { get; set; }
        [DataMember(Name = "DhiPen_pfhr")]
        public DateTime DhiPen_pfhr { get; set; }
        [DataMember(Name = "TipTit_pfhr")]
        public string TipTit_pfhr { get; set; }
        [DataMember(Name = "CodFor_pfhr")]
        public Int32 CodFor_pfhr { get; set; }
        [DataMember(Name = "CodRat_pfhr")]
        public Int32? CodRat_pfhr { get; set; }
        [DataMember(Name = "CodCcu_pfhr")]
        public string CodCcu_pfhr { get; set; }
        [DataMember(Name = "CodPrj_pfhr")]
        public Int32 CodPrj_pfhr { get; set; }
        [DataMember(Name = "CodFas_pfhr")]
        public Int16 CodFas_pfhr { get; set; }
        [DataMember(Name = "CodRed_pfhr")]
        public Int32 CodRed_pfhr { get; set; }
        [DataMember(Name = "CtaFin_pfhr")]
        public Int32 CtaFin_pfhr { get; set; }

        [DataMember(Name = "TipTis_pfhr")]
        public string TipTis_pfhr { get; set; }
        [DataMember(Name = "CodCif_pfhr")]
        public Int16? CodCif_pfhr { get; set; }
        [DataMember(Name = "CodTrs_pfhr")]
        public string CodTrs_pfhr { get; set; }
        [DataMember(Name = "SerNfi_pfhr")]
        public string SerNfi_pfhr { get; set; }
        [DataMember(Name = "VncTit_pfhr")]
        public DateTime? VncTit_pfhr { get; set; }
        [DataMember(Name = "TipCol_pfhr")]
        public Int16? TipCol_pfhr { get; set; }
        [DataMember(Name = "NumCad_pfhr")]
        public Int32? NumCad_pfhr { get; set; }
        [DataMember(Name = "CodCal_pfhr")]
        public Int32? CodCal_pfhr { get; set; }
        [DataMember(Name = "IniPer_pfhr")]
        public DateTime? IniPer_pfhr { get; set; }
        [DataMember(Name = "IniFer_pfhr")]
        public DateTime? IniFer_pfhr { get; set; }
        [DataMember(Name = "DatDem_pfhr")]
        public DateTime? DatDem_pfhr { get; set; }
        [DataMember(Name = "CodDep_pfhr")]
        public Int16? CodDep_pfhr { get; set; }
        [DataMember(Name = "CodSin_pfhr")]
        public Int16? CodSin_pfhr { get; set; }
        [DataMember(Name = "RatGps_pfhr")]
        public Int32? RatGps_pfhr { get; set; }
        [DataMember(Name = "StsOpr_pfhr")]
        public string StsOpr_pfhr { get; set; }
        [DataMember(Name = "TipAgr_pfhr")]
        public string TipAgr_pfhr { get; set; }
        [DataMember(Name = "CodNtg_pfhr")]
        public Int16? CodNtg_pfhr { get; set; }
        /// <summary>
        /// Decimal == compares numeric value regardless of scale, so 1.0m and 1.00m are equal in
        /// Equals.
        /// </summary>
        [DataMember(Name = "ValRat_pfhr")]
        public Decimal? ValRat_pfhr { get; set; }
        [DataMember(Name = "NumTit_pfhr")]
        public string NumTit_pfhr { get; set; }
        [DataMember(Name = "OriGps_pfhr")]
        public Int16? OriGps_pfhr { get; set; }
        [DataMember(Name = "CodOem_pfhr")]
        public Int32? CodOem_pfhr { get; set; }
        [DataMember(Name = "DatEnt_pfhr")]
        public DateTime? DatEnt_pfhr { get; set; }
        [DataMember(Name = "DatEmi_pfhr")]
        public DateTime? DatEmi_pfhr { get; set; }
        [DataMember(Name = "ModPag_pfhr")]
        public string ModPag_pfhr { get; set; }
        [DataMember(Name = "FilSap_pfhr")]
        public Int32? FilSap_pfhr { get; set; }
        [DataMember(Name = "TipCif_pfhr")]
        public Int16 TipCif_pfhr { get; set; }
        [DataMember(Name = "CodUsu_pfhr")]
        public Int64? CodUsu_pfhr { get; set; }
        [DataMember(Name = "UsrCad_pfhr")]
        public string UsrCad_pfhr { get; set; }
        [DataMember(Name = "DtCad_pfhr")]
        public DateTime DtCad_pfhr { get; set; }
        [DataMember(Name = "Status_pfhr")]
        public Byte Status_pfhr { get; set; }
        /// <summary>
        /// Free-text columns such as LogErros_pfhr and Anexos_pfhr also take part in equality, so
        /// rows differing only in logged text or attachments are unequal.
        /// </summary>
        [DataMember(Name = "LogErros_pfhr")]
        public string LogErros_pfhr { get; set; }
        [DataMember(Name = "Anexos_pfhr")]
        public string Anexos_pfhr { get; set; }
        /// <summary>
        /// This member is serialized but is neither compared in Equals nor hashed. Two instances
        /// differing only here are equal and give the same hash.
        /// </summary>
        [DataMember(Name = "Grupo_pfhp")]
        public Int32? Grupo_pfhp { get; set; }

        /// <summary>
        /// With no DataMember, a DataContractSerializer skips this property. It is also outside
        /// Equals and the hash, so attaching or replacing the related object changes neither.
        /// </summary>
        public IPendenciaFinanceiraHCMPagamento Pagamento { get; set; }

        /// <summary>
        /// Like Pagamento, this property is not serialized, not compared and not hashed.
        /// </summary>
        public IPessoas FornecedorObj { get; set; }

        /// <summary>
        /// Retorna um valor que indica se o objeto atual é igual a outro objeto do mesmo tipo.
        /// </summary>
        /// <param name="other">Um objeto a ser comparado com este objeto.</param>
        /// <returns>true se o objeto atual for igual ao parâmetro <paramref name="other" />; caso contrário, false.</returns>
        public bool Equals(IPendenciaFinanceiraHCMRateio other)
        {
            // The cast to object makes this a plain reference null test. A null argument returns
            // false, and every comparison below runs only with a non-null other.
            if (((object)other) == null) return false;
            // Only the typed overload exists here; Equals(object) is not overridden, so
            // collections that call the object overload fall back to reference equality.
            // The fields compared are exactly those hashed in GetHashCode.
            return this.Num_pfhr == other.Num_pfhr
                && this.NumPfh_pfhr == other.NumPfh_pfhr
                && this.DhiPen_pfhr == other.DhiPen_pfhr
                && this.TipTit_pfhr == other.TipTit_pfhr
                && this.CodFor_pfhr == other.CodFor_pfhr
                && this.CodRat_pfhr == other.CodRat_pfhr
                && this.CodCcu_pfhr == other.CodCcu_pfhr
                && this.CodPrj_pfhr == other.CodPrj_pfhr
                && this.CodFas_pfhr == other.CodFas_pfhr
                && this.CodRed_pfhr == other.CodRed_pfhr
                && this.CtaFin_pfhr == other.CtaFin_pfhr
                && this.TipTis_pfhr == other.TipTis_pfhr
                && this.CodCif_pfhr == other.CodCif_pfhr
                && this.CodTrs_pfhr == other.CodTrs_pfhr
                && this.SerNfi_pfhr == other.SerNfi_pfhr
                && this.VncTit_pfhr == other.VncTit_pfhr
                && this.TipCol_pfhr == other.TipCol_pfhr
                && this.NumCad_pfhr == other.NumCad_pfhr
                && this.CodCal_pfhr == other.CodCal_pfhr
                && this.IniPer_pfhr == other.IniPer_pfhr
                && this.IniFer_pfhr == other.IniFer_pfhr
                && this.DatDem_pfhr == other.DatDem_pfhr
                && this.CodDep_pfhr == other.CodDep_pfhr
                && this.CodSin_pfhr == other.CodSin_pfhr
                && this.RatGps_pfhr == other.RatGps_pfhr
                && this.StsOpr_pfhr == other.StsOpr_pfhr
                && this.TipAgr_pfhr == other.TipAgr_pfhr
                && this.CodNtg_pfhr == other.CodNtg_pfhr
                && this.ValRat_pfhr == other.ValRat_pfhr
                && this.NumTit_pfhr == other.NumTit_pfhr
                && this.OriGps_pfhr == other.OriGps_pfhr
                && this.CodOem_pfhr == other.CodOem_pfhr
                && this.DatEnt_pfhr == other.DatEnt_pfhr
                && this.DatEmi_pfhr == other.DatEmi_pfhr
                && this.ModPag_pfhr == other.ModPag_pfhr
                && this.FilSap_pfhr == other.FilSap_pfhr
                && this.TipCif_pfhr == other.TipCif_pfhr
                && this.CodUsu_pfhr == other.CodUsu_pfhr
                && this.UsrCad_pfhr == other.UsrCad_pfhr
                && this.DtCad_pfhr == other.DtCad_pfhr
                && this.Status_pfhr == other.Status_pfhr
                && this.LogErros_pfhr == other.LogErros_pfhr
                && this.Anexos_pfhr == other.Anexos_pfhr;
        }

        /// <summary>
        /// Serve como uma função hash padrão.
        /// </summary>
        /// <returns>
        /// Um código hash para o objeto atual.
        ///   </returns>
        public override int GetHashCode()
        {
            // Starts from HashCode.Start and feeds one field per step, each step working on the
            // value returned by the one before it.
            var hash = HashCode.Start;
            hash = hash.Hash(this.Num_pfhr);
            hash = hash.Hash(this.NumPfh_pfhr);
            hash = hash.Hash(this.DhiPen_pfhr);
            hash = hash.Hash(this.TipTit_pfhr);
            hash = hash.Hash(this.CodFor_pfhr);
            hash = hash.Hash(this.CodRat_pfhr);
            hash = hash.Hash(this.CodCcu_pfhr);
            hash = hash.Hash(this.CodPrj_pfhr);
            hash = hash.Hash(this.CodFas_pfhr);
            hash = hash.Hash(this.CodRed_pfhr);
            hash = hash.Hash(this.CtaFin_pfhr);
            hash = hash.Hash(this.TipTis_pfhr);
            hash = hash.Hash(this.CodCif_pfhr);
            hash = hash.Hash(this.CodTrs_pfhr);
            hash = hash.Hash(this.SerNfi_pfhr);
            hash = hash.Hash(this.VncTit_pfhr);
            hash = hash.Hash(this.TipCol_pfhr);
            hash = hash.Hash(this.NumCad_pfhr);
            hash = hash.Hash(this.CodCal_pfhr);
            hash = hash.Hash(this.IniPer_pfhr);
            hash = hash.Hash(this.IniFer_pfhr);
            hash = hash.Hash(this.DatDem_pfhr);
            hash = hash.Hash(this.CodDep_pfhr);
            hash = hash.Hash(this.CodSin_pfhr);
            hash = hash.Hash(this.RatGps_pfhr);
            hash = hash.Hash(this.StsOpr_pfhr);
            hash = hash.Hash(this.TipAgr_pfhr);
            hash = hash.Hash(this.CodNtg_pfhr);
            hash = hash.Hash(this.ValRat_pfhr);
            hash = hash.Hash(this.NumTit_pfhr);
            hash = hash.Hash(this.OriGps_pfhr);
            hash = hash.Hash(this.CodOem_pfhr);
            hash = hash.Hash(this.DatEnt_pfhr);
            hash = hash.Hash(this.DatEmi_pfhr);
            hash = hash.Hash(this.ModPag_pfhr);
            hash = hash.Hash(this.FilSap_pfhr);
            hash = hash.Hash(this.TipCif_pfhr);
            hash = hash.Hash(this.CodUsu_pfhr);
            hash = hash.Hash(this.UsrCad_pfhr);
            hash = hash.Hash(this.DtCad_pfhr);
            hash = hash.Hash(this.Status_pfhr);
            hash = hash.Hash(this.LogErros_pfhr);
            // Anexos_pfhr is the last field fed in. Grupo_pfhp, Pagamento and FornecedorObj are
            // not hashed, matching their absence from Equals.
            hash = hash.Hash(this.Anexos_pfhr);

            // The explicit cast turns the accumulated HashCode value into the int that GetHashCode
            // must return.
            return (Int32)hash;
        }
    }
}
