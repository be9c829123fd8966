/*
 * Holds one row of the Vendas table as a mutable set of properties. The Table and Key attributes
 * map it for the data layer, DataContract and DataMember serialize it, and callers see it as
 * IVendas and IDataBase. Apart from IDataBase.GetType, its only behaviour is value equality.
 * Equals(object) casts its argument to IVendas and hands it to the typed Equals, which compares
 * every property with ==, and GetHashCode feeds the same properties in the same order into the
 * HashCode.Start chain. Both lists must name the same properties as the table region, so all three
 * are edited together; no state is shared and no call order is required.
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
    /// Maps to the Vendas table. Each property's DataMember name is spelled exactly like its
    /// column, with the same mixed "_Ven"/"_ven" suffixes, so renaming either side breaks the
    /// mapping or the serialized contract.
    /// </summary>
    [Table("Vendas")]
    [DataContract]
    public class Vendas : IEquatable<IVendas>, IVendas, IDataBase
    {
        #region table

        /// <summary>
        /// Empresa_ven, Obra_Ven and Num_Ven together form a composite key; all three are needed to
        /// address one row.
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_ven")]
        public int Empresa_ven { get; set; }

        /// <summary>
        /// The only string part of the composite key. Equals compares it with string ==, which is
        /// ordinal and case-sensitive, so keys that differ only in case or trailing spaces count as
        /// different records, and a null Obra_Ven never matches an empty one.
        /// </summary>
        [Key]
        [DataMember(Name = "Obra_Ven")] 
        public string Obra_Ven { get; set; }

        /// <summary>
        /// Non-nullable, so an instance whose key was never set carries Num_Ven 0, and Empresa_ven
        /// 0 as well. Nothing in this class rejects such a key, and two such blank instances with
        /// otherwise equal data compare equal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_Ven")]
        public int Num_Ven { get; set; }

        /// <summary>
        /// Nullable ints compare with lifted ==, so null equals null but never equals 0. For
        /// example, one side with Contrato_Ven null and the other with 0 makes Equals return false
        /// even when every other column matches.
        /// </summary>
        [DataMember(Name = "Contrato_Ven")]
        public int? Contrato_Ven { get; set; }

        [DataMember(Name = "Vendedor_Ven")]
        public int? Vendedor_Ven { get; set; }

        /// <summary>
        /// A plain nullable number; nothing in this class checks its range or requires it to be set
        /// before it is compared or hashed.
        /// </summary>
        [DataMember(Name = "Cliente_Ven")]
        public int? Cliente_Ven { get; set; }

        /// <summary>
        /// Nullable decimal compared with lifted ==, which compares numeric value and ignores
        /// scale, so 150.0m and 150.00m are equal in Equals. null equals only null, so null and 0m
        /// differ.
        /// </summary>
        [DataMember(Name = "ValorTot_Ven")]
        public decimal? ValorTot_Ven { get; set; }

        [DataMember(Name = "Juros_Ven")]
        public decimal? Juros_Ven { get; set; }

        [DataMember(Name = "Multa_Ven")]
        public decimal? Multa_Ven { get; set; }

        /// <summary>
        /// No sign or range check is applied on set; a negative value is stored, compared and
        /// hashed as given.
        /// </summary>
        [DataMember(Name = "Desconto_Ven")]
        public decimal? Desconto_Ven { get; set; }

        /// <summary>
        /// String columns use ordinal, case-sensitive ==, so "abc" and "ABC" differ, and null
        /// differs from "" as well; trimming or normalizing text before assignment is up to the
        /// caller.
        /// </summary>
        [DataMember(Name = "User_Ven")]
        public string User_Ven { get; set; }

        [DataMember(Name = "IntExt_Ven")]
        public string IntExt_Ven { get; set; }

        /// <summary>
        /// DateTime == compares ticks only and ignores Kind, so a Utc value and a Local value with
        /// the same ticks are equal here, while the same instant expressed in two zones is not.
        /// null equals only null.
        /// </summary>
        [DataMember(Name = "Data_Ven")]
        public DateTime? Data_Ven { get; set; }

        /// <summary>
        /// An int? status kept apart from the string status columns below; null and 0 are distinct
        /// here, so leaving it unset is not the same as storing 0.
        /// </summary>
        [DataMember(Name = "Status_Ven")]
        public int? Status_Ven { get; set; }

        [DataMember(Name = "UserStatus_Ven")]
        public string UserStatus_Ven { get; set; }

        [DataMember(Name = "Acrescimo_Ven")]
        public decimal? Acrescimo_Ven { get; set; }

        [DataMember(Name = "PlanoIndexador_Ven")]
        public int? PlanoIndexador_Ven { get; set; }
        
        /// <summary>
        /// One of the columns spelled with a lowercase "_ven" suffix; the property name and the
        /// DataMember name must keep that exact casing to stay in line with the column.
        /// </summary>
        [DataMember(Name = "JurContrato_ven")]
        public int? JurContrato_ven { get; set; }

        [DataMember(Name = "Adiantamento_ven")]
        public int? Adiantamento_ven { get; set; }

        /// <summary>
        /// Unlike the int? Status_Ven, this status and StatusCobranca_Ven are strings, so they are
        /// compared as exact text rather than as numbers; " 5" and "5" differ.
        /// </summary>
        [DataMember(Name = "StatusEscritura_Ven")]
        public string StatusEscritura_Ven { get; set; }

        [DataMember(Name = "StatusCobranca_Ven")]
        public string StatusCobranca_Ven { get; set; }

        [DataMember(Name = "VlrCorretagem_Ven")]
        public decimal? VlrCorretagem_Ven { get; set; }

        [DataMember(Name = "VlrLiberarCorretor_Ven")]
        public decimal? VlrLiberarCorretor_Ven { get; set; }
        
        [DataMember(Name = "ReajusteAnual_Ven")]
        public int? ReajusteAnual_Ven { get; set; }

        /// <summary>
        /// Last of the nullable int columns in this run; from CarenciaAtraso_Ven onward several int
        /// columns are non-nullable, so whether a new column is nullable decides whether null can
        /// be told from 0.
        /// </summary>
        [DataMember(Name = "GerarResiduo_Ven")]
        public int? GerarResiduo_Ven { get; set; }
        
        /// <summary>
        /// The non-nullable int, byte and decimal columns from here on read as zero when unset;
        /// code that must tell "not filled" from zero should use the nullable columns instead.
        /// </summary>
        [DataMember(Name = "CarenciaAtraso_Ven")]
        public int CarenciaAtraso_Ven { get; set; }
        
        [DataMember(Name = "RetroagirIdx_Ven")]
        public int RetroagirIdx_Ven { get; set; }

        /// <summary>
        /// Nullable date among non-nullable ints; null here stays distinct from DateTime.MinValue,
        /// unlike DataCad_Ven, which cannot hold null.
        /// </summary>
        [DataMember(Name = "DataBaseResiduo_Ven")]
        public DateTime? DataBaseResiduo_Ven { get; set; }
        
        [DataMember(Name = "CorrecaoAtr_Ven")]
        public int CorrecaoAtr_Ven { get; set; }
        
        [DataMember(Name = "CorrecaoProRata_Ven")]
        public int CorrecaoProRata_Ven { get; set; }
        
        /// <summary>
        /// Nullable although its int neighbours are not, so null here differs from 0 in Equals.
        /// </summary>
        [DataMember(Name = "Anexos_ven")]
        public int? Anexos_ven { get; set; }
        
        [DataMember(Name = "DataCessao_Ven")]
        public DateTime? DataCessao_Ven { get; set; }
        
        /// <summary>
        /// Nullable date; setting it on an instance that held null makes that instance unequal to
        /// any copy taken before, because the date is part of both Equals and the hash.
        /// </summary>
        [DataMember(Name = "DataCancel_Ven")]
        public DateTime? DataCancel_Ven { get; set; }

        [DataMember(Name = "CodDvg_Ven")] 
        public int? CodDvg_Ven { get; set; }

        [DataMember(Name = "NumFin_Ven")]
        public int? NumFin_Ven { get; set; }
        
        [DataMember(Name = "AniversarioContr_Ven")]
        public int AniversarioContr_Ven { get; set; }
        
        [DataMember(Name = "CobrarTaxaBol_Ven")]
        public int CobrarTaxaBol_Ven { get; set; }

        /// <summary>
        /// A non-nullable DateTime defaults to DateTime.MinValue when not set, and that value is
        /// hashed like any other.
        /// </summary>
        [DataMember(Name = "DataCad_Ven")]
        public DateTime DataCad_Ven { get; set; }

        [DataMember(Name = "AlmoxCentral_Ven")]
        public int AlmoxCentral_Ven { get; set; }
        
        /// <summary>
        /// A string like the key part Obra_Ven but not itself a key; two instances with the same
        /// composite key still compare unequal when this value differs, and this class does not
        /// keep the two in step.
        /// </summary>
        [DataMember(Name = "ObraFiscal_Ven")]
        public string ObraFiscal_Ven { get; set; }
        
        [DataMember(Name = "TipoVenda_Ven")]
        public int TipoVenda_Ven { get; set; }
        
        /// <summary>
        /// No range is enforced on set: any int, including 0 or a negative number, is stored and
        /// hashed as given.
        /// </summary>
        [DataMember(Name = "DiaRepasse_Ven")]
        public int DiaRepasse_Ven { get; set; }
        
        /// <summary>
        /// Non-nullable decimal, so an unset value reads as 0m; decimal == ignores scale, so 0m and
        /// 0.00m compare equal when Equals runs.
        /// </summary>
        [DataMember(Name = "ValProvisaoCurto_Ven")]
        public decimal ValProvisaoCurto_Ven { get; set; }
        
        [DataMember(Name = "ValProvisaoLongo_Ven")]
        public decimal ValProvisaoLongo_Ven { get; set; }
        
        [DataMember(Name = "CapProvisaoCurto_Ven")]
        public string CapProvisaoCurto_Ven { get; set; }
        
        [DataMember(Name = "CapProvisaoLongo_Ven")]
        public string CapProvisaoLongo_Ven { get; set; }
        
        [DataMember(Name = "CarenciaAtrasoCorrecao_ven")]
        public int CarenciaAtrasoCorrecao_ven { get; set; }
        
        [DataMember(Name = "AntecipaCorrecao_ven")]
        public int AntecipaCorrecao_ven { get; set; }
        
        [DataMember(Name = "CobrarJurosRecPosChave_ven")]
        public int CobrarJurosRecPosChave_ven { get; set; }
        
        /// <summary>
        /// The start and end dates are separate nullable columns; nothing here checks that
        /// DataIniContrato_Ven comes before DataFimContrato_Ven or that both are set together.
        /// </summary>
        [DataMember(Name = "DataIniContrato_Ven")]
        public DateTime? DataIniContrato_Ven { get; set; }

        [DataMember(Name = "DataFimContrato_Ven")]
        public DateTime? DataFimContrato_Ven { get; set; }
        
        /// <summary>
        /// Non-nullable int, whereas DataFianca_ven and ValFianca_ven below are nullable; this
        /// column always holds a number even when those two are null.
        /// </summary>
        [DataMember(Name = "TipoFianca_ven")]
        public int TipoFianca_ven { get; set; }
        
        /// <summary>
        /// Txt1, Txt2 and Txt3 are compared position by position, so moving the same text from
        /// Txt1Fianca_ven to Txt2Fianca_ven makes two instances unequal.
        /// </summary>
        [DataMember(Name = "Txt1Fianca_ven")]
        public string Txt1Fianca_ven { get; set; }

        [DataMember(Name = "Txt2Fianca_ven")]
        public string Txt2Fianca_ven { get; set; }

        [DataMember(Name = "Txt3Fianca_ven")]
        public string Txt3Fianca_ven { get; set; }

        [DataMember(Name = "DataFianca_ven")]
        public DateTime? DataFianca_ven { get; set; }

        [DataMember(Name = "ValFianca_ven")]
        public decimal? ValFianca_ven { get; set; }

        [DataMember(Name = "NomeSegIncendio_ven")]
        public string NomeSegIncendio_ven { get; set; }

        [DataMember(Name = "ApoliceSegIncendio_ven")]
        public string ApoliceSegIncendio_ven { get; set; }

        [DataMember(Name = "ValSegIncendio_ven")]
        public decimal? ValSegIncendio_ven { get; set; }

        [DataMember(Name = "DataVencSegIncendio_ven")]
        public DateTime? DataVencSegIncendio_ven { get; set; }

        /// <summary>
        /// A byte holds 0 to 255; this property does not limit it to 0 and 1, and any value is
        /// compared and hashed as is. The same holds for the other non-nullable byte columns below.
        /// </summary>
        [DataMember(Name = "MultaFracionada_ven")]
        public byte MultaFracionada_ven { get; set; }

        [DataMember(Name = "AntecipaJurosLinear_ven")]
        public byte AntecipaJurosLinear_ven { get; set; }

        [DataMember(Name = "ValDescontoImposto_ven")]
        public decimal ValDescontoImposto_ven { get; set; }

        /// <summary>
        /// Nullable, whereas PeriodoMesJuros_ven further down is a plain int; only this one can
        /// hold a missing value distinct from 0.
        /// </summary>
        [DataMember(Name = "PeriodoMesReajuste_ven")]
        public int? PeriodoMesReajuste_ven { get; set; }

        /// <summary>
        /// HistLanc_ven, HistLancRec_ven and HistLancJurosCorrecao_ven are free text compared in
        /// full, so a single extra space in any of them makes two otherwise identical instances
        /// unequal.
        /// </summary>
        [DataMember(Name = "HistLanc_ven")]
        public string HistLanc_ven { get; set; }

        [DataMember(Name = "HistLancRec_ven")]
        public string HistLancRec_ven { get; set; }

        [DataMember(Name = "HistLancJurosCorrecao_ven")]
        public string HistLancJurosCorrecao_ven { get; set; }

        [DataMember(Name = "ZerarCorrecaoNegativa_ven")]
        public byte ZerarCorrecaoNegativa_ven { get; set; }

        [DataMember(Name = "JuroAtrasoMensal_ven")]
        public byte JuroAtrasoMensal_ven { get; set; }

        [DataMember(Name = "CorrecaoCrescente_ven")]
        public byte CorrecaoCrescente_ven { get; set; }

        [DataMember(Name = "SPEDPisCofins_ven")]
        public byte SPEDPisCofins_ven { get; set; }

        [DataMember(Name = "CorrecaoAtrasoPerson_ven")]
        public byte CorrecaoAtrasoPerson_ven { get; set; }

        /// <summary>
        /// Held as text, unlike the int? Contrato_Ven; the two are separate columns and this class
        /// derives neither from the other.
        /// </summary>
        [DataMember(Name = "ContratoCEF_ven")]
        public string ContratoCEF_ven { get; set; }

        [DataMember(Name = "Atividade_ven")]
        public int Atividade_ven { get; set; }

        /// <summary>
        /// The Baixa and Cessao provision decimals below are independent non-nullable columns next
        /// to ValProvisaoCurto_Ven and ValProvisaoLongo_Ven; this class does not sum or cross-check
        /// them, and each defaults to 0m.
        /// </summary>
        [DataMember(Name = "ValProvisaoCurtoBaixa_ven")]
        public decimal ValProvisaoCurtoBaixa_ven { get; set; }

        [DataMember(Name = "ValProvisaoLongoBaixa_ven")]
        public decimal ValProvisaoLongoBaixa_ven { get; set; }

        [DataMember(Name = "ValProvisaoCurtoCessao_ven")]
        public decimal ValProvisaoCurtoCessao_ven { get; set; }

        [DataMember(Name = "ValProvisaoLongoCessao_ven")]
        public decimal ValProvisaoLongoCessao_ven { get; set; }

        [DataMember(Name = "CapProvisaoCurtoBaixa_ven")]
        public string CapProvisaoCurtoBaixa_ven { get; set; }

        [DataMember(Name = "CapProvisaoLongoBaixa_ven")]
        public string CapProvisaoLongoBaixa_ven { get; set; }

        [DataMember(Name = "HistLancBaixaProvisao_ven")]
        public string HistLancBaixaProvisao_ven { get; set; }

        /// <summary>
        /// A non-nullable decimal compared by numeric value like the other decimals, so only its
        /// value, not its scale, affects Equals.
        /// </summary>
        [DataMember(Name = "Validador_ven")]
        public decimal Validador_ven { get; set; }

        [DataMember(Name = "JurosAnual_ven")]
        public int JurosAnual_ven { get; set; }

        [DataMember(Name = "PeriodoMesJuros_ven")]
        public int PeriodoMesJuros_ven { get; set; }

        [DataMember(Name = "ValPrestServico_ven")]
        public decimal ValPrestServico_ven { get; set; }

        [DataMember(Name = "AnteciparCorrecaoProxPer_ven")]
        public byte AnteciparCorrecaoProxPer_ven { get; set; }

        /// <summary>
        /// A byte column beside the nullable NumRet_ven; nothing in this class ties a nonzero
        /// RET_ven to NumRet_ven being set, or the reverse.
        /// </summary>
        [DataMember(Name = "RET_ven")]
        public byte RET_ven { get; set; }

        [DataMember(Name = "NumRet_ven")]
        public int? NumRet_ven { get; set; }

        /// <summary>
        /// Nullable int like NumRet_ven; null and 0 are different values for Equals and give
        /// different inputs to the hash.
        /// </summary>
        [DataMember(Name = "NumCsf_ven")]
        public int? NumCsf_ven { get; set; }

        /// <summary>
        /// Nullable byte, unlike the other byte flags, so null and zero are distinct states and
        /// hash differently.
        /// </summary>
        [DataMember(Name = "UtilizarDescUltimaParc_ven")]
        public byte? UtilizarDescUltimaParc_ven { get; set; }

        #endregion table

        #region IEquatable

        /// <summary>
        /// Any object that is not an IVendas, including null, reaches the typed overload as null
        /// and so compares unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendas);

        /// <summary>
        /// Equality compares, field by field, every column hashed in GetHashCode. The other side is
        /// read through IVendas, so any implementation takes part. Null gives false.
        /// </summary>
        public bool Equals(IVendas other) => other != default(Vendas)
            ? Empresa_ven == other.Empresa_ven
                && Obra_Ven == other.Obra_Ven
                && Num_Ven == other.Num_Ven
                && Contrato_Ven == other.Contrato_Ven
                && Vendedor_Ven == other.Vendedor_Ven
                && Cliente_Ven == other.Cliente_Ven
                && ValorTot_Ven == other.ValorTot_Ven
                && Juros_Ven == other.Juros_Ven
                && Multa_Ven == other.Multa_Ven
                && Desconto_Ven == other.Desconto_Ven
                && User_Ven == other.User_Ven
                && IntExt_Ven == other.IntExt_Ven
                && Data_Ven == other.Data_Ven
                && Status_Ven == other.Status_Ven
                && UserStatus_Ven == other.UserStatus_Ven
                && Acrescimo_Ven == other.Acrescimo_Ven
                && PlanoIndexador_Ven == other.PlanoIndexador_Ven
                && JurContrato_ven == other.JurContrato_ven
                && Adiantamento_ven == other.Adiantamento_ven
                && StatusEscritura_Ven == other.StatusEscritura_Ven
                && StatusCobranca_Ven == other.StatusCobranca_Ven
                && VlrCorretagem_Ven == other.VlrCorretagem_Ven
                && VlrLiberarCorretor_Ven == other.VlrLiberarCorretor_Ven
                && ReajusteAnual_Ven == other.ReajusteAnual_Ven
                && GerarResiduo_Ven == other.GerarResiduo_Ven
                && CarenciaAtraso_Ven == other.CarenciaAtraso_Ven
                && RetroagirIdx_Ven == other.RetroagirIdx_Ven
                && DataBaseResiduo_Ven == other.DataBaseResiduo_Ven
                && CorrecaoAtr_Ven == other.CorrecaoAtr_Ven
                && CorrecaoProRata_Ven == other.CorrecaoProRata_Ven
                && Anexos_ven == other.Anexos_ven
                && DataCessao_Ven == other.DataCessao_Ven
                && DataCancel_Ven == other.DataCancel_Ven
                && CodDvg_Ven == other.CodDvg_Ven
                && NumFin_Ven == other.NumFin_Ven
                && AniversarioContr_Ven == other.AniversarioContr_Ven
                && CobrarTaxaBol_Ven == other.CobrarTaxaBol_Ven
                && DataCad_Ven == other.DataCad_Ven
                && AlmoxCentral_Ven == other.AlmoxCentral_Ven
                && ObraFiscal_Ven == other.ObraFiscal_Ven
                && TipoVenda_Ven == other.TipoVenda_Ven
                && DiaRepasse_Ven == other.DiaRepasse_Ven
                && ValProvisaoCurto_Ven == other.ValProvisaoCurto_Ven
                && ValProvisaoLongo_Ven == other.ValProvisaoLongo_Ven
                && CapProvisaoCurto_Ven == other.CapProvisaoCurto_Ven
                && CapProvisaoLongo_Ven == other.CapProvisaoLongo_Ven
                && CarenciaAtrasoCorrecao_ven == other.CarenciaAtrasoCorrecao_ven
                && AntecipaCorrecao_ven == other.AntecipaCorrecao_ven
                && CobrarJurosRecPosChave_ven == other.CobrarJurosRecPosChave_ven
                && DataIniContrato_Ven == other.DataIniContrato_Ven
                && DataFimContrato_Ven == other.DataFimContrato_Ven
                && TipoFianca_ven == other.TipoFianca_ven
                && Txt1Fianca_ven == other.Txt1Fianca_ven
                && Txt2Fianca_ven == other.Txt2Fianca_ven
                && Txt3Fianca_ven == other.Txt3Fianca_ven
                && DataFianca_ven == other.DataFianca_ven
                && ValFianca_ven == other.ValFianca_ven
                && NomeSegIncendio_ven == other.NomeSegIncendio_ven
                && ApoliceSegIncendio_ven == other.ApoliceSegIncendio_ven
                && ValSegIncendio_ven == other.ValSegIncendio_ven
                && DataVencSegIncendio_ven == other.DataVencSegIncendio_ven
                && MultaFracionada_ven == other.MultaFracionada_ven
                && AntecipaJurosLinear_ven == other.AntecipaJurosLinear_ven
                && ValDescontoImposto_ven == other.ValDescontoImposto_ven
                && PeriodoMesReajuste_ven == other.PeriodoMesReajuste_ven
                && HistLanc_ven == other.HistLanc_ven
                && HistLancRec_ven == other.HistLancRec_ven
                && HistLancJurosCorrecao_ven == other.HistLancJurosCorrecao_ven
                && ZerarCorrecaoNegativa_ven == other.ZerarCorrecaoNegativa_ven
                && JuroAtrasoMensal_ven == other.JuroAtrasoMensal_ven
                && CorrecaoCrescente_ven == other.CorrecaoCrescente_ven
                && SPEDPisCofins_ven == other.SPEDPisCofins_ven
                && CorrecaoAtrasoPerson_ven == other.CorrecaoAtrasoPerson_ven
                && ContratoCEF_ven == other.ContratoCEF_ven
                && Atividade_ven == other.Atividade_ven
                && ValProvisaoCurtoBaixa_ven == other.ValProvisaoCurtoBaixa_ven
                && ValProvisaoLongoBaixa_ven == other.ValProvisaoLongoBaixa_ven
                && ValProvisaoCurtoCessao_ven == other.ValProvisaoCurtoCessao_ven
                && ValProvisaoLongoCessao_ven == other.ValProvisaoLongoCessao_ven
                && CapProvisaoCurtoBaixa_ven == other.CapProvisaoCurtoBaixa_ven
                && CapProvisaoLongoBaixa_ven == other.CapProvisaoLongoBaixa_ven
                && HistLancBaixaProvisao_ven == other.HistLancBaixaProvisao_ven
                && Validador_ven == other.Validador_ven
                && JurosAnual_ven == other.JurosAnual_ven
                && PeriodoMesJuros_ven == other.PeriodoMesJuros_ven
                && ValPrestServico_ven == other.ValPrestServico_ven
                && AnteciparCorrecaoProxPer_ven == other.AnteciparCorrecaoProxPer_ven
                && RET_ven == other.RET_ven
                && NumRet_ven == other.NumRet_ven
                && NumCsf_ven == other.NumCsf_ven
                && UtilizarDescUltimaParc_ven == other.UtilizarDescUltimaParc_ven
            : false;

        /// <summary>
        /// The hash folds in every mapped column, key and non-key alike, so changing any property,
        /// even a history text or provision value, changes both the hash and the result of Equals.
        /// A property added to the table region must also be added here and to Equals, or two
        /// records differing only in it will compare equal. Because the hash moves with the data,
        /// an instance must not be mutated while it sits in a hash-based set or dictionary key.
        /// </summary>
        public override int GetHashCode() =>
            HashCode.Start
            .Hash(Empresa_ven)
            .Hash(Obra_Ven)
            .Hash(Num_Ven)
            .Hash(Contrato_Ven)
            .Hash(Vendedor_Ven)
            .Hash(Cliente_Ven)
            .Hash(ValorTot_Ven)
            .Hash(Juros_Ven)
            .Hash(Multa_Ven)
            .Hash(Desconto_Ven)
            .Hash(User_Ven)
            .Hash(IntExt_Ven)
            .Hash(Data_Ven)
            .Hash(Status_Ven)
            .Hash(UserStatus_Ven)
            .Hash(Acrescimo_Ven)
            .Hash(PlanoIndexador_Ven)
            .Hash(JurContrato_ven)
            .Hash(Adiantamento_ven)
            .Hash(StatusEscritura_Ven)
            .Hash(StatusCobranca_Ven)
            .Hash(VlrCorretagem_Ven)
            .Hash(VlrLiberarCorretor_Ven)
            .Hash(ReajusteAnual_Ven)
            .Hash(GerarResiduo_Ven)
            .Hash(CarenciaAtraso_Ven)
            .Hash(RetroagirIdx_Ven)
            .Hash(DataBaseResiduo_Ven)
            .Hash(CorrecaoAtr_Ven)
            .Hash(CorrecaoProRata_Ven)
            .Hash(Anexos_ven)
            .Hash(DataCessao_Ven)
            .Hash(DataCancel_Ven)
            .Hash(CodDvg_Ven)
            .Hash(NumFin_Ven)
            .Hash(AniversarioContr_Ven)
            .Hash(CobrarTaxaBol_Ven)
            .Hash(DataCad_Ven)
            .Hash(AlmoxCentral_Ven)
            .Hash(ObraFiscal_Ven)
            .Hash(TipoVenda_Ven)
            .Hash(DiaRepasse_Ven)
            .Hash(ValProvisaoCurto_Ven)
            .Hash(ValProvisaoLongo_Ven)
            .Hash(CapProvisaoCurto_Ven)
            .Hash(CapProvisaoLongo_Ven)
            .Hash(CarenciaAtrasoCorrecao_ven)
            .Hash(AntecipaCorrecao_ven)
            .Hash(CobrarJurosRecPosChave_ven)
            .Hash(DataIniContrato_Ven)
            .Hash(DataFimContrato_Ven)
            .Hash(TipoFianca_ven)
            .Hash(Txt1Fianca_ven)
            .Hash(Txt2Fianca_ven)
            .Hash(Txt3Fianca_ven)
            .Hash(DataFianca_ven)
            .Hash(ValFianca_ven)
            .Hash(NomeSegIncendio_ven)
            .Hash(ApoliceSegIncendio_ven)
            .Hash(ValSegIncendio_ven)
            .Hash(DataVencSegIncendio_ven)
            .Hash(MultaFracionada_ven)
            .Hash(AntecipaJurosLinear_ven)
            .Hash(ValDescontoImposto_ven)
            .Hash(PeriodoMesReajuste_ven)
            .Hash(HistLanc_ven)
            .Hash(HistLancRec_ven)
            .Hash(HistLancJurosCorrecao_ven)
            .Hash(ZerarCorrecaoNegativa_ven)
            .Hash(JuroAtrasoMensal_ven)
            .Hash(CorrecaoCrescente_ven)
            .Hash(SPEDPisCofins_ven)
            .Hash(CorrecaoAtrasoPerson_ven)
            .Hash(ContratoCEF_ven)
            .Hash(Atividade_ven)
            .Hash(ValProvisaoCurtoBaixa_ven)
            .Hash(ValProvisaoLongoBaixa_ven)
            .Hash(ValProvisaoCurtoCessao_ven)
            .Hash(ValProvisaoLongoCessao_ven)
            .Hash(CapProvisaoCurtoBaixa_ven)
            .Hash(CapProvisaoLongoBaixa_ven)
            .Hash(HistLancBaixaProvisao_ven)
            .Hash(Validador_ven)
            .Hash(JurosAnual_ven)
            .Hash(PeriodoMesJuros_ven)
            .Hash(ValPrestServico_ven)
            .Hash(AnteciparCorrecaoProxPer_ven)
            .Hash(RET_ven)
            .Hash(NumRet_ven)
            .Hash(NumCsf_ven)
            .Hash(UtilizarDescUltimaParc_ven)
            .GetHashCode();

        #endregion

        /// <summary>
        /// Explicit IDataBase implementation that returns the runtime type, so callers working
        /// through the interface get the concrete entity type.
        /// </summary>
        Type IDataBase.GetType() => GetType();
    }
}
