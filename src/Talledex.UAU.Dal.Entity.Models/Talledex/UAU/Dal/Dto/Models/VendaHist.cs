/*
 * Holds one sale history row as a flat set of settable properties, each with a DataMember name
 * identical to its own, and gives instances value equality. Equals(object) casts its argument to
 * IVendaHist and hands off to the typed Equals. That method joins one comparison per property with
 * && and returns false at the first mismatch, so the order of the chain affects only speed, not
 * the result. GetHashCode starts from a shared seed and folds the same properties, in the same
 * name order, into one int. Nothing is cached, so every call recomputes from the current property
 * values.
 */
namespace Talledex.UAU.Dal.Dto.Models
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Snapshot of a sale's contract terms kept as history. Two instances count as equal when every
    /// property fed into GetHashCode matches, so every property added here must also be fed into
    /// GetHashCode and compared in Equals, or changes to it will not affect equality.
    /// </summary>
    public class VendaHist : IVendaHist
    {
        /// <summary>
        /// Only Empresa_vhist carries the Key attribute, although the sale number and history
        /// number are also needed to tell one history row from another.
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_vhist")]
        public short Empresa_vhist { get; set; }

        /// <summary>
        /// String properties such as this one are compared in Equals with the string == operator,
        /// which is ordinal and case-sensitive. Values that differ only in letter case, or by one
        /// trailing space, count as different, and a null never equals an empty string, so a value
        /// read back with padding or different casing makes the whole instance unequal.
        /// </summary>
        [DataMember(Name = "Obra_vhist")]
        public string Obra_vhist { get; set; }

        /// <summary>
        /// Numeric properties start at zero on a new instance, so two instances that nobody has
        /// filled in compare equal on every number. Equals cannot tell an unset value from a real
        /// zero.
        /// </summary>
        [DataMember(Name = "NumVend_vhist")]
        public int NumVend_vhist { get; set; }

        /// <summary>
        /// Like every other property, this one is one link in a single &amp;&amp; chain in Equals,
        /// so a mismatch here ends the comparison. Its place in that chain follows name order and
        /// gives it no priority over the rest.
        /// </summary>
        [DataMember(Name = "Num_vhist")]
        public int Num_vhist { get; set; }

        /// <summary>
        /// A new instance holds null in every string property. Two nulls compare equal under ==, so
        /// strings left unset on both sides never make instances differ, while null against any
        /// text, even an empty one, does.
        /// </summary>
        [DataMember(Name = "UsrCad_vhist")]
        public string UsrCad_vhist { get; set; }

        /// <summary>
        /// Unset DateTime properties hold DateTime.MinValue. DateTime == compares only Ticks and
        /// ignores Kind, so a Utc value and a Local value with the same clock reading count as
        /// equal in Equals, even though they name different instants.
        /// </summary>
        [DataMember(Name = "DataCad_vhist")]
        public DateTime DataCad_vhist { get; set; }

        /// <summary>
        /// A byte holds 0 to 255. Equals compares the exact number, so two nonzero values such as 1
        /// and 2 are unequal. Assigning 256 needs an explicit cast, which wraps it to 0 outside a
        /// checked context.
        /// </summary>
        [DataMember(Name = "TipoMnt_vhist")]
        public byte TipoMnt_vhist { get; set; }

        [DataMember(Name = "NumNovaVend_vhist")]
        public int NumNovaVend_vhist { get; set; }

        /// <summary>
        /// decimal == compares numeric value and ignores scale, so 1.0m and 1.00m are equal here.
        /// Equals applies no rounding or tolerance, so 1.00m against 1.001m is unequal.
        /// </summary>
        [DataMember(Name = "Juros_vhist")]
        public decimal Juros_vhist { get; set; }

        [DataMember(Name = "Multa_vhist")]
        public decimal Multa_vhist { get; set; }

        /// <summary>
        /// A short holds -32,768 to 32,767. Setting it from an int needs an explicit cast, which
        /// keeps only the low 16 bits outside a checked context: for example (short)40000 becomes
        /// 40000 - 65536 = -25536, and Equals then compares that wrapped value.
        /// </summary>
        [DataMember(Name = "CarenciaAtraso_vhist")]
        public short CarenciaAtraso_vhist { get; set; }

        [DataMember(Name = "Retroagirldx_vhist")]
        public short Retroagirldx_vhist { get; set; }

        /// <summary>
        /// Equals compares every tick, including time of day, so two values on the same calendar
        /// day that differ by one millisecond make the instances unequal.
        /// </summary>
        [DataMember(Name = "DataBaseResiduo_vhist")]
        public DateTime DataBaseResiduo_vhist { get; set; }

        [DataMember(Name = "JurContrato_vhist")]
        public byte JurContrato_vhist { get; set; }

        [DataMember(Name = "GerarResiduo_vhist")]
        public byte GerarResiduo_vhist { get; set; }

        [DataMember(Name = "ReajusteAnual_vhist")]
        public byte ReajusteAnual_vhist { get; set; }

        [DataMember(Name = "CorrecaoProRata_vhist")]
        public byte CorrecaoProRata_vhist { get; set; }

        [DataMember(Name = "CorreacaoAtr_vhist")]
        public byte CorreacaoAtr_vhist { get; set; }

        [DataMember(Name = "AniversarioContr_vhist")]
        public byte AniversarioContr_vhist { get; set; }

        [DataMember(Name = "PlanoIndexador_vhist")]
        public byte PlanoIndexador_vhist { get; set; }

        [DataMember(Name = "CarenciaAtrasoCorrecao_vhist")]
        public short CarenciaAtrasoCorrecao_vhist { get; set; }

        [DataMember(Name = "AntecipaCorrecao_vhist")]
        public byte AntecipaCorrecao_vhist { get; set; }

        [DataMember(Name = "CobrarJurosRecPosChave_vhist")]
        public byte CobrarJurosRecPosChave_vhist { get; set; }

        [DataMember(Name = "DataMnt_vhist")]
        public DateTime DataMnt_vhist { get; set; }

        [DataMember(Name = "ObraFiscal_vhist")]
        public string ObraFiscal_vhist { get; set; }

        /// <summary>
        /// Unlike the byte properties above, this one is a bool, so it has only two states and
        /// defaults to false on a new instance.
        /// </summary>
        [DataMember(Name = "MultaFracionada_vhist")]
        public bool MultaFracionada_vhist { get; set; }

        [DataMember(Name = "AntecipaJurosLinear_vhist")]
        public bool AntecipaJurosLinear_vhist { get; set; }

        [DataMember(Name = "PeriodoMesReajuste_vhist")]
        public short PeriodoMesReajuste_vhist { get; set; }

        [DataMember(Name = "Contrato_vhist")]
        public int Contrato_vhist { get; set; }

        [DataMember(Name = "Vendedor_vhist")]
        public int Vendedor_vhist { get; set; }

        [DataMember(Name = "Cliente_vhist")]
        public int Cliente_vhist { get; set; }

        /// <summary>
        /// Amounts are compared exactly, so a difference of 0.01 in this total alone makes two
        /// otherwise identical snapshots unequal.
        /// </summary>
        [DataMember(Name = "ValorTot_vhist")]
        public decimal ValorTot_vhist { get; set; }

        [DataMember(Name = "ValDesconto_vhist")]
        public decimal ValDesconto_vhist { get; set; }

        [DataMember(Name = "UsrCadVen_vhist")]
        public string UsrCadVen_vhist { get; set; }

        [DataMember(Name = "UsrStatus_vhist")]
        public string UsrStatus_vhist { get; set; }

        [DataMember(Name = "IntExt_vhist")]
        public string IntExt_vhist { get; set; }

        [DataMember(Name = "DataVen_vhist")]
        public DateTime DataVen_vhist { get; set; }

        [DataMember(Name = "StatusVen_vhist")]
        public byte StatusVen_vhist { get; set; }

        [DataMember(Name = "ValAcrescimo_vhist")]
        public decimal ValAcrescimo_vhist { get; set; }

        [DataMember(Name = "Adiantamento_vhist")]
        public byte Adiantamento_vhist { get; set; }

        [DataMember(Name = "StatusEscritura_vhist")]
        public string StatusEscritura_vhist { get; set; }

        [DataMember(Name = "StatusCobranca_vhist")]
        public string StatusCobranca_vhist { get; set; }

        [DataMember(Name = "ValCorretagem_vhist")]
        public decimal ValCorretagem_vhist { get; set; }

        [DataMember(Name = "ValLiberarCorretor_vhist")]
        public decimal ValLiberarCorretor_vhist { get; set; }

        [DataMember(Name = "Anexos_vhist")]
        public byte Anexos_vhist { get; set; }

        /// <summary>
        /// Being a non-nullable DateTime, this property cannot hold null. An instance that never
        /// received a value here holds DateTime.MinValue, and Equals treats two such instances as
        /// equal on it.
        /// </summary>
        [DataMember(Name = "DataCessao_vhist")]
        public DateTime DataCessao_vhist { get; set; }

        [DataMember(Name = "DataCancel_vhist")]
        public DateTime DataCancel_vhist { get; set; }

        [DataMember(Name = "CodDvg_vhist")]
        public short CodDvg_vhist { get; set; }

        [DataMember(Name = "NumFin_vhist")]
        public short NumFin_vhist { get; set; }

        [DataMember(Name = "CobrarTaxaBol_vhist")]
        public byte CobrarTaxaBol_vhist { get; set; }

        [DataMember(Name = "DataCadVen_vhist")]
        public DateTime DataCadVen_vhist { get; set; }

        [DataMember(Name = "AlmoxCentral_vhist")]
        public byte AlmoxCentral_vhist { get; set; }

        [DataMember(Name = "TipoVenda_vhist")]
        public byte TipoVenda_vhist { get; set; }

        [DataMember(Name = "DiaRepasse_vhist")]
        public byte DiaRepasse_vhist { get; set; }

        [DataMember(Name = "ValProvisaoCurto_vhist")]
        public decimal ValProvisaoCurto_vhist { get; set; }

        [DataMember(Name = "ValProvisaoLongo_vhist")]
        public decimal ValProvisaoLongo_vhist { get; set; }

        [DataMember(Name = "CapProvisaoCurto_vhist")]
        public string CapProvisaoCurto_vhist { get; set; }

        [DataMember(Name = "CapProvisaoLongo_vhist")]
        public string CapProvisaoLongo_vhist { get; set; }

        [DataMember(Name = "DataIniContrato_vhist")]
        public DateTime DataIniContrato_vhist { get; set; }

        [DataMember(Name = "DataFimContrato_vhist")]
        public DateTime DataFimContrato_vhist { get; set; }

        [DataMember(Name = "TipoFianca_vhist")]
        public byte TipoFianca_vhist { get; set; }

        /// <summary>
        /// Txt1Fianca_vhist, Txt2Fianca_vhist and Txt3Fianca_vhist are separate properties compared
        /// one to one. The same text moved from one of them to another therefore makes the
        /// instances unequal.
        /// </summary>
        [DataMember(Name = "Txt1Fianca_vhist")]
        public string Txt1Fianca_vhist { get; set; }

        [DataMember(Name = "Txt2Fianca_vhist")]
        public string Txt2Fianca_vhist { get; set; }

        [DataMember(Name = "Txt3Fianca_vhist")]
        public string Txt3Fianca_vhist { get; set; }

        [DataMember(Name = "DataFianca_vhist")]
        public DateTime DataFianca_vhist { get; set; }

        [DataMember(Name = "ValFianca_vhist")]
        public decimal ValFianca_vhist { get; set; }

        [DataMember(Name = "NomeSegIncendio_vhist")]
        public string NomeSegIncendio_vhist { get; set; }

        [DataMember(Name = "ApoliceSegIncendio_vhist")]
        public string ApoliceSegIncendio_vhist { get; set; }

        [DataMember(Name = "ValSegIncendio_vhist")]
        public decimal ValSegIncendio_vhist { get; set; }

        [DataMember(Name = "DataVencSegIncendio_vhist")]
        public DateTime DataVencSegIncendio_vhist { get; set; }

        [DataMember(Name = "ValDescontoImposto_vhist")]
        public decimal ValDescontoImposto_vhist { get; set; }

        [DataMember(Name = "DataAprovacao_vhist")]
        public DateTime DataAprovacao_vhist { get; set; }

        [DataMember(Name = "UsrAprovacao_vhist")]
        public string UsrAprovacao_vhist { get; set; }

        [DataMember(Name = "HistLanc_vhist")]
        public string HistLanc_vhist { get; set; }

        [DataMember(Name = "HistLancRec_vhist")]
        public string HistLancRec_vhist { get; set; }

        [DataMember(Name = "HistLancJurosCorrecao_vhist")]
        public string HistLancJurosCorrecao_vhist { get; set; }

        /// <summary>
        /// Declared midway through the class, this property is still the last one checked in Equals
        /// and the last one hashed, because both lists follow name order rather than declaration
        /// order.
        /// </summary>
        [DataMember(Name = "ZerarCorrecaoNegativa_vhist")]
        public bool ZerarCorrecaoNegativa_vhist { get; set; }

        [DataMember(Name = "JuroAtrasoMensal_vhist")]
        public bool JuroAtrasoMensal_vhist { get; set; }

        [DataMember(Name = "CorrecaoCrescente_vhist")]
        public bool CorrecaoCrescente_vhist { get; set; }

        [DataMember(Name = "SPEDPisCofins_vhist")]
        public bool SPEDPisCofins_vhist { get; set; }

        [DataMember(Name = "CorrecaoAtrasoPerson_vhist")]
        public bool CorrecaoAtrasoPerson_vhist { get; set; }

        [DataMember(Name = "ContratoCEF_vhist")]
        public string ContratoCEF_vhist { get; set; }

        [DataMember(Name = "Atividade_vhist")]
        public byte Atividade_vhist { get; set; }

        [DataMember(Name = "ValProvisaoCurtoBaixa_vhist")]
        public decimal ValProvisaoCurtoBaixa_vhist { get; set; }

        [DataMember(Name = "ValProvisaoLongoBaixa_vhist")]
        public decimal ValProvisaoLongoBaixa_vhist { get; set; }

        [DataMember(Name = "ValProvisaoCurtoCessao_vhist")]
        public decimal ValProvisaoCurtoCessao_vhist { get; set; }

        [DataMember(Name = "ValProvisaoLongoCessao_vhist")]
        public decimal ValProvisaoLongoCessao_vhist { get; set; }

        [DataMember(Name = "CapProvisaoCurtoBaixa_vhist")]
        public string CapProvisaoCurtoBaixa_vhist { get; set; }

        [DataMember(Name = "CapProvisaoLongoBaixa_vhist")]
        public string CapProvisaoLongoBaixa_vhist { get; set; }

        [DataMember(Name = "HistLancBaixaProvisao_vhist")]
        public string HistLancBaixaProvisao_vhist { get; set; }

        /// <summary>
        /// Validador_vhist is an ordinary decimal in equality: Equals compares it exactly along
        /// with every other property, and it has no special role in deciding whether two instances
        /// match.
        /// </summary>
        [DataMember(Name = "Validador_vhist")]
        public decimal Validador_vhist { get; set; }

        [DataMember(Name = "JurosAnual_vhist")]
        public byte JurosAnual_vhist { get; set; }

        [DataMember(Name = "PeriodoMesJuros_vhist")]
        public short PeriodoMesJuros_vhist { get; set; }

        [DataMember(Name = "ValPrestServico_vhist")]
        public decimal ValPrestServico_vhist { get; set; }

        [DataMember(Name = "AnteciparCorrecaoProxPer_vhist")]
        public bool AnteciparCorrecaoProxPer_vhist { get; set; }

        [DataMember(Name = "ValDescontoReneg_vhist")]
        public decimal ValDescontoReneg_vhist { get; set; }

        [DataMember(Name = "ValAcrescimoReneg_vhist")]
        public decimal ValAcrescimoReneg_vhist { get; set; }

        [DataMember(Name = "ValRenegociado_vhist")]
        public decimal ValRenegociado_vhist { get; set; }

        [DataMember(Name = "PendenteValidarAlcada_vhist")]
        public bool PendenteValidarAlcada_vhist { get; set; }

        [DataMember(Name = "RET_vhist")]
        public bool RET_vhist { get; set; }

        [DataMember(Name = "NumRet_vhist")]
        public short NumRet_vhist { get; set; }

        [DataMember(Name = "NumCsf_vhist")]
        public int NumCsf_vhist { get; set; }

        [DataMember(Name = "UtilizarDescUltimaParc_vhist")]
        public bool UtilizarDescUltimaParc_vhist { get; set; }

        /// <summary>
        /// Though declared last, this property is checked and hashed second among the Data
        /// properties, right after DataAprovacao_vhist, because both lists follow name order rather
        /// than declaration order.
        /// </summary>
        [DataMember(Name = "DataAssinaturaCessao_vhist")]
        public DateTime DataAssinaturaCessao_vhist { get; set; }

        /// <summary>
        /// Equality compares, field by field, every property hashed in GetHashCode, in the same
        /// order. A null argument returns false.
        /// </summary>
        public bool Equals(IVendaHist other)
        {
            // Guards the member reads below, which would otherwise dereference null.
            if (other == null) return false;

            // The other side is read through IVendaHist, so any implementation is compared on the
            // same fields.
            return this.Adiantamento_vhist == other.Adiantamento_vhist
                && this.AlmoxCentral_vhist == other.AlmoxCentral_vhist
                && this.Anexos_vhist == other.Anexos_vhist
                && this.AniversarioContr_vhist == other.AniversarioContr_vhist
                && this.AntecipaCorrecao_vhist == other.AntecipaCorrecao_vhist
                && this.AntecipaJurosLinear_vhist == other.AntecipaJurosLinear_vhist
                && this.AnteciparCorrecaoProxPer_vhist == other.AnteciparCorrecaoProxPer_vhist
                && this.ApoliceSegIncendio_vhist == other.ApoliceSegIncendio_vhist
                && this.Atividade_vhist == other.Atividade_vhist
                && this.CapProvisaoCurtoBaixa_vhist == other.CapProvisaoCurtoBaixa_vhist
                && this.CapProvisaoCurto_vhist == other.CapProvisaoCurto_vhist
                && this.CapProvisaoLongoBaixa_vhist == other.CapProvisaoLongoBaixa_vhist
                && this.CapProvisaoLongo_vhist == other.CapProvisaoLongo_vhist
                && this.CarenciaAtrasoCorrecao_vhist == other.CarenciaAtrasoCorrecao_vhist
                && this.CarenciaAtraso_vhist == other.CarenciaAtraso_vhist
                && this.Cliente_vhist == other.Cliente_vhist
                && this.CobrarJurosRecPosChave_vhist == other.CobrarJurosRecPosChave_vhist
                && this.CobrarTaxaBol_vhist == other.CobrarTaxaBol_vhist
                && this.CodDvg_vhist == other.CodDvg_vhist
                && this.ContratoCEF_vhist == other.ContratoCEF_vhist
                && this.Contrato_vhist == other.Contrato_vhist
                && this.CorreacaoAtr_vhist == other.CorreacaoAtr_vhist
                && this.CorrecaoAtrasoPerson_vhist == other.CorrecaoAtrasoPerson_vhist
                && this.CorrecaoCrescente_vhist == other.CorrecaoCrescente_vhist
                && this.CorrecaoProRata_vhist == other.CorrecaoProRata_vhist
                && this.DataAprovacao_vhist == other.DataAprovacao_vhist
                && this.DataAssinaturaCessao_vhist == other.DataAssinaturaCessao_vhist
                && this.DataBaseResiduo_vhist == other.DataBaseResiduo_vhist
                && this.DataCadVen_vhist == other.DataCadVen_vhist
                && this.DataCad_vhist == other.DataCad_vhist
                && this.DataCancel_vhist == other.DataCancel_vhist
                && this.DataCessao_vhist == other.DataCessao_vhist
                && this.DataFianca_vhist == other.DataFianca_vhist
                && this.DataFimContrato_vhist == other.DataFimContrato_vhist
                && this.DataIniContrato_vhist == other.DataIniContrato_vhist
                && this.DataMnt_vhist == other.DataMnt_vhist
                && this.DataVencSegIncendio_vhist == other.DataVencSegIncendio_vhist
                && this.DataVen_vhist == other.DataVen_vhist
                && this.DiaRepasse_vhist == other.DiaRepasse_vhist
                && this.Empresa_vhist == other.Empresa_vhist
                && this.GerarResiduo_vhist == other.GerarResiduo_vhist
                && this.HistLancBaixaProvisao_vhist == other.HistLancBaixaProvisao_vhist
                && this.HistLancJurosCorrecao_vhist == other.HistLancJurosCorrecao_vhist
                && this.HistLancRec_vhist == other.HistLancRec_vhist
                && this.HistLanc_vhist == other.HistLanc_vhist
                && this.IntExt_vhist == other.IntExt_vhist
                && this.JurContrato_vhist == other.JurContrato_vhist
                && this.JuroAtrasoMensal_vhist == other.JuroAtrasoMensal_vhist
                && this.JurosAnual_vhist == other.JurosAnual_vhist
                && this.Juros_vhist == other.Juros_vhist
                && this.MultaFracionada_vhist == other.MultaFracionada_vhist
                && this.Multa_vhist == other.Multa_vhist
                && this.NomeSegIncendio_vhist == other.NomeSegIncendio_vhist
                && this.NumCsf_vhist == other.NumCsf_vhist
                && this.NumFin_vhist == other.NumFin_vhist
                && this.NumNovaVend_vhist == other.NumNovaVend_vhist
                && this.NumRet_vhist == other.NumRet_vhist
                && this.NumVend_vhist == other.NumVend_vhist
                && this.Num_vhist == other.Num_vhist
                && this.ObraFiscal_vhist == other.ObraFiscal_vhist
                && this.Obra_vhist == other.Obra_vhist
                && this.PendenteValidarAlcada_vhist == other.PendenteValidarAlcada_vhist
                && this.PeriodoMesJuros_vhist == other.PeriodoMesJuros_vhist
                && this.PeriodoMesReajuste_vhist == other.PeriodoMesReajuste_vhist
                && this.PlanoIndexador_vhist == other.PlanoIndexador_vhist
                && this.ReajusteAnual_vhist == other.ReajusteAnual_vhist
                && this.Retroagirldx_vhist == other.Retroagirldx_vhist
                && this.RET_vhist == other.RET_vhist
                && this.SPEDPisCofins_vhist == other.SPEDPisCofins_vhist
                && this.StatusCobranca_vhist == other.StatusCobranca_vhist
                && this.StatusEscritura_vhist == other.StatusEscritura_vhist
                && this.StatusVen_vhist == other.StatusVen_vhist
                && this.TipoFianca_vhist == other.TipoFianca_vhist
                && this.TipoMnt_vhist == other.TipoMnt_vhist
                && this.TipoVenda_vhist == other.TipoVenda_vhist
                && this.Txt1Fianca_vhist == other.Txt1Fianca_vhist
                && this.Txt2Fianca_vhist == other.Txt2Fianca_vhist
                && this.Txt3Fianca_vhist == other.Txt3Fianca_vhist
                && this.UsrAprovacao_vhist == other.UsrAprovacao_vhist
                && this.UsrCadVen_vhist == other.UsrCadVen_vhist
                && this.UsrCad_vhist == other.UsrCad_vhist
                && this.UsrStatus_vhist == other.UsrStatus_vhist
                && this.UtilizarDescUltimaParc_vhist == other.UtilizarDescUltimaParc_vhist
                && this.ValAcrescimoReneg_vhist == other.ValAcrescimoReneg_vhist
                && this.ValAcrescimo_vhist == other.ValAcrescimo_vhist
                && this.ValCorretagem_vhist == other.ValCorretagem_vhist
                && this.ValDescontoImposto_vhist == other.ValDescontoImposto_vhist
                && this.ValDescontoReneg_vhist == other.ValDescontoReneg_vhist
                && this.ValDesconto_vhist == other.ValDesconto_vhist
                && this.ValFianca_vhist == other.ValFianca_vhist
                && this.Validador_vhist == other.Validador_vhist
                && this.ValLiberarCorretor_vhist == other.ValLiberarCorretor_vhist
                && this.ValorTot_vhist == other.ValorTot_vhist
                && this.ValPrestServico_vhist == other.ValPrestServico_vhist
                && this.ValProvisaoCurtoBaixa_vhist == other.ValProvisaoCurtoBaixa_vhist
                && this.ValProvisaoCurtoCessao_vhist == other.ValProvisaoCurtoCessao_vhist
                && this.ValProvisaoCurto_vhist == other.ValProvisaoCurto_vhist
                && this.ValProvisaoLongoBaixa_vhist == other.ValProvisaoLongoBaixa_vhist
                && this.ValProvisaoLongoCessao_vhist == other.ValProvisaoLongoCessao_vhist
                && this.ValProvisaoLongo_vhist == other.ValProvisaoLongo_vhist
                && this.ValRenegociado_vhist == other.ValRenegociado_vhist
                && this.ValSegIncendio_vhist == other.ValSegIncendio_vhist
                && this.Vendedor_vhist == other.Vendedor_vhist
                && this.ZerarCorrecaoNegativa_vhist == other.ZerarCorrecaoNegativa_vhist;
        }

        /// <summary>
        /// Routes every object comparison through the typed overload. An argument that is not an
        /// IVendaHist becomes null there, so it compares as unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            // as yields null both for a null obj and for an object of another type, so both cases
            // reach the null check in the typed overload and return false without throwing.
            // Another class implementing IVendaHist with the same values compares equal from this
            // side; whether the reverse call agrees depends on that class's own Equals.
            return this.Equals(obj as IVendaHist);
        }

        /// <summary>
        /// The hash covers every mapped property, so it changes whenever any property is set. Do
        /// not keep an instance in a HashSet or use it as a Dictionary key and then modify it, or
        /// it can no longer be found.
        /// </summary>
        public override int GetHashCode()
        {
            // Combining this many values overflows int routinely. Unchecked makes the arithmetic
            // wrap instead of throwing when the project is built with overflow checking enabled.
            unchecked
            {
                // Every combine starts from the same seed, so equal field values always produce
                // the same hash, regardless of instance.
                var hash = UAU.Helpers.Estruturas.HashCode.Start;

                // Properties are combined in alphabetical order. The combining is order-sensitive,
                // so reordering these lines changes every hash value. That matters if hashes are
                // compared across processes or stored.
                hash = hash.Hash(this.Adiantamento_vhist);
                // Each line passes the running value in and stores what comes back, so every
                // property builds on all those before it. A line that dropped the assignment would
                // leave that property out of the hash while Equals still compared it.
                hash = hash.Hash(this.AlmoxCentral_vhist);
                hash = hash.Hash(this.Anexos_vhist);
                hash = hash.Hash(this.AniversarioContr_vhist);
                hash = hash.Hash(this.AntecipaCorrecao_vhist);
                hash = hash.Hash(this.AntecipaJurosLinear_vhist);
                hash = hash.Hash(this.AnteciparCorrecaoProxPer_vhist);
                hash = hash.Hash(this.ApoliceSegIncendio_vhist);
                hash = hash.Hash(this.Atividade_vhist);
                hash = hash.Hash(this.CapProvisaoCurtoBaixa_vhist);
                hash = hash.Hash(this.CapProvisaoCurto_vhist);
                hash = hash.Hash(this.CapProvisaoLongoBaixa_vhist);
                hash = hash.Hash(this.CapProvisaoLongo_vhist);
                hash = hash.Hash(this.CarenciaAtrasoCorrecao_vhist);
                hash = hash.Hash(this.CarenciaAtraso_vhist);
                hash = hash.Hash(this.Cliente_vhist);
                hash = hash.Hash(this.CobrarJurosRecPosChave_vhist);
                hash = hash.Hash(this.CobrarTaxaBol_vhist);
                hash = hash.Hash(this.CodDvg_vhist);
                hash = hash.Hash(this.ContratoCEF_vhist);
                hash = hash.Hash(this.Contrato_vhist);
                hash = hash.Hash(this.CorreacaoAtr_vhist);
                hash = hash.Hash(this.CorrecaoAtrasoPerson_vhist);
                hash = hash.Hash(this.CorrecaoCrescente_vhist);
                hash = hash.Hash(this.CorrecaoProRata_vhist);
                // The Data properties from here to DataVen_vhist appear in the same order as the
                // matching block in Equals. Comparing the two blocks side by side is the quickest
                // way to check that both cover the same properties.
                hash = hash.Hash(this.DataAprovacao_vhist);
                hash = hash.Hash(this.DataAssinaturaCessao_vhist);
                hash = hash.Hash(this.DataBaseResiduo_vhist);
                hash = hash.Hash(this.DataCadVen_vhist);
                hash = hash.Hash(this.DataCad_vhist);
                hash = hash.Hash(this.DataCancel_vhist);
                hash = hash.Hash(this.DataCessao_vhist);
                hash = hash.Hash(this.DataFianca_vhist);
                hash = hash.Hash(this.DataFimContrato_vhist);
                hash = hash.Hash(this.DataIniContrato_vhist);
                hash = hash.Hash(this.DataMnt_vhist);
                hash = hash.Hash(this.DataVencSegIncendio_vhist);
                hash = hash.Hash(this.DataVen_vhist);
                hash = hash.Hash(this.DiaRepasse_vhist);
                // Empresa_vhist sits here by alphabetical position; being the key gives it no
                // special weight in the hash.
                hash = hash.Hash(this.Empresa_vhist);
                hash = hash.Hash(this.GerarResiduo_vhist);
                hash = hash.Hash(this.HistLancBaixaProvisao_vhist);
                hash = hash.Hash(this.HistLancJurosCorrecao_vhist);
                hash = hash.Hash(this.HistLancRec_vhist);
                hash = hash.Hash(this.HistLanc_vhist);
                hash = hash.Hash(this.IntExt_vhist);
                hash = hash.Hash(this.JurContrato_vhist);
                hash = hash.Hash(this.JuroAtrasoMensal_vhist);
                hash = hash.Hash(this.JurosAnual_vhist);
                // Juros_vhist follows JurosAnual_vhist here and in Equals. Throughout both lists a
                // name that is a prefix of another comes after the longer one: for example
                // CarenciaAtraso_vhist after CarenciaAtrasoCorrecao_vhist, and Obra_vhist after
                // ObraFiscal_vhist. Keep that pattern when adding similar names.
                hash = hash.Hash(this.Juros_vhist);
                hash = hash.Hash(this.MultaFracionada_vhist);
                hash = hash.Hash(this.Multa_vhist);
                hash = hash.Hash(this.NomeSegIncendio_vhist);
                hash = hash.Hash(this.NumCsf_vhist);
                hash = hash.Hash(this.NumFin_vhist);
                hash = hash.Hash(this.NumNovaVend_vhist);
                hash = hash.Hash(this.NumRet_vhist);
                hash = hash.Hash(this.NumVend_vhist);
                // Num_vhist comes after NumCsf_vhist, NumFin_vhist, NumNovaVend_vhist,
                // NumRet_vhist and NumVend_vhist, following the same prefix rule, and holds the
                // same place in Equals.
                hash = hash.Hash(this.Num_vhist);
                hash = hash.Hash(this.ObraFiscal_vhist);
                hash = hash.Hash(this.Obra_vhist);
                hash = hash.Hash(this.PendenteValidarAlcada_vhist);
                hash = hash.Hash(this.PeriodoMesJuros_vhist);
                hash = hash.Hash(this.PeriodoMesReajuste_vhist);
                hash = hash.Hash(this.PlanoIndexador_vhist);
                hash = hash.Hash(this.ReajusteAnual_vhist);
                // Retroagirldx_vhist is kept under its own spelling so the hash stays aligned with
                // the property and the data member name.
                hash = hash.Hash(this.Retroagirldx_vhist);
                hash = hash.Hash(this.RET_vhist);
                hash = hash.Hash(this.SPEDPisCofins_vhist);
                hash = hash.Hash(this.StatusCobranca_vhist);
                hash = hash.Hash(this.StatusEscritura_vhist);
                hash = hash.Hash(this.StatusVen_vhist);
                hash = hash.Hash(this.TipoFianca_vhist);
                hash = hash.Hash(this.TipoMnt_vhist);
                hash = hash.Hash(this.TipoVenda_vhist);
                hash = hash.Hash(this.Txt1Fianca_vhist);
                hash = hash.Hash(this.Txt2Fianca_vhist);
                hash = hash.Hash(this.Txt3Fianca_vhist);
                hash = hash.Hash(this.UsrAprovacao_vhist);
                hash = hash.Hash(this.UsrCadVen_vhist);
                hash = hash.Hash(this.UsrCad_vhist);
                hash = hash.Hash(this.UsrStatus_vhist);
                hash = hash.Hash(this.UtilizarDescUltimaParc_vhist);
                hash = hash.Hash(this.ValAcrescimoReneg_vhist);
                hash = hash.Hash(this.ValAcrescimo_vhist);
                hash = hash.Hash(this.ValCorretagem_vhist);
                hash = hash.Hash(this.ValDescontoImposto_vhist);
                hash = hash.Hash(this.ValDescontoReneg_vhist);
                hash = hash.Hash(this.ValDesconto_vhist);
                hash = hash.Hash(this.ValFianca_vhist);
                // Validador_vhist sits between ValFianca_vhist and ValLiberarCorretor_vhist,
                // because letter case is ignored in this ordering. It holds the same slot in
                // Equals.
                hash = hash.Hash(this.Validador_vhist);
                hash = hash.Hash(this.ValLiberarCorretor_vhist);
                hash = hash.Hash(this.ValorTot_vhist);
                hash = hash.Hash(this.ValPrestServico_vhist);
                hash = hash.Hash(this.ValProvisaoCurtoBaixa_vhist);
                hash = hash.Hash(this.ValProvisaoCurtoCessao_vhist);
                hash = hash.Hash(this.ValProvisaoCurto_vhist);
                hash = hash.Hash(this.ValProvisaoLongoBaixa_vhist);
                hash = hash.Hash(this.ValProvisaoLongoCessao_vhist);
                hash = hash.Hash(this.ValProvisaoLongo_vhist);
                hash = hash.Hash(this.ValRenegociado_vhist);
                hash = hash.Hash(this.ValSegIncendio_vhist);
                hash = hash.Hash(this.Vendedor_vhist);
                // Last field combined. A new property must be inserted in its alphabetical slot
                // and also added to the class above and to Equals.
                hash = hash.Hash(this.ZerarCorrecaoNegativa_vhist);

                // The running value is returned as is, so the result can be any int, negative or
                // zero included. No particular hash value means an empty or unset instance.
                return hash;
            }
        }
    }
}
