/*
 * Declares the Vendas row, a sale marked by the three KeyAttribute properties Empresa_ven,
 * Obra_Ven and Num_Ven. It holds the contract, seller and client, totals, interest, fines and
 * discounts, status, indexation and correction options, provisions, guarantees, insurance and
 * accounting texts. Many early values are nullable, and flags are int or byte rather than bool.
 * IVendaHist declares most of these fields again under a _vhist suffix with narrower or
 * non-nullable types.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("Vendas")]
    public interface IVendas : IDataBase
    {
        /// <summary>
        /// Empresa_ven is int, while Empresa_vhist is short, so a value above 32767 wraps when cast
        /// across.
        /// </summary>
        [KeyAttribute]
        int Empresa_ven { get; set; }
        [KeyAttribute]
        string Obra_Ven { get; set; }
        [KeyAttribute]
        int Num_Ven { get; set; }
        /// <summary>
        /// Contrato_Ven, Vendedor_Ven and Cliente_Ven are int?, so any of them may be unset.
        /// Readers must check HasValue or use ?? before lookup or arithmetic.
        /// </summary>
        int? Contrato_Ven { get; set; }
        int? Vendedor_Ven { get; set; }
        int? Cliente_Ven { get; set; }
        /// <summary>
        /// The money fields from ValorTot_Ven to Acrescimo_Ven are decimal?, and lifted arithmetic
        /// with a null operand yields null. For example, ValorTot_Ven 1000 minus a null
        /// Desconto_Ven gives null, not 1000.
        /// </summary>
        decimal? ValorTot_Ven { get; set; }
        decimal? Juros_Ven { get; set; }
        decimal? Multa_Ven { get; set; }
        decimal? Desconto_Ven { get; set; }
        /// <summary>
        /// User_Ven and UserStatus_Ven are plain strings, so both null and empty are possible.
        /// </summary>
        string User_Ven { get; set; }
        string IntExt_Ven { get; set; }
        DateTime? Data_Ven { get; set; }
        /// <summary>
        /// Status_Ven is int? while StatusVen_vhist is byte, so null needs a default and values
        /// above 255 do not fit.
        /// </summary>
        int? Status_Ven { get; set; }
        string UserStatus_Ven { get; set; }
        decimal? Acrescimo_Ven { get; set; }
        int? PlanoIndexador_Ven { get; set; }
        int? JurContrato_ven { get; set; }
        int? Adiantamento_ven { get; set; }
        string StatusEscritura_Ven { get; set; }
        string StatusCobranca_Ven { get; set; }
        decimal? VlrCorretagem_Ven { get; set; }
        decimal? VlrLiberarCorretor_Ven { get; set; }
        int? ReajusteAnual_Ven { get; set; }
        int? GerarResiduo_Ven { get; set; }
        /// <summary>
        /// From CarenciaAtraso_Ven on, many settings are non-nullable int or byte, so they always
        /// hold a value even when earlier fields are null.
        /// </summary>
        int CarenciaAtraso_Ven { get; set; }
        int RetroagirIdx_Ven { get; set; }
        DateTime? DataBaseResiduo_Ven { get; set; }
        int CorrecaoAtr_Ven { get; set; }
        int CorrecaoProRata_Ven { get; set; }
        int? Anexos_ven { get; set; }
        DateTime? DataCessao_Ven { get; set; }
        DateTime? DataCancel_Ven { get; set; }
        int? CodDvg_Ven { get; set; }
        int? NumFin_Ven { get; set; }
        int AniversarioContr_Ven { get; set; }
        int CobrarTaxaBol_Ven { get; set; }
        /// <summary>
        /// DataCad_Ven is the only non-nullable DateTime here, and every other date in this
        /// interface is DateTime?.
        /// </summary>
        DateTime DataCad_Ven { get; set; }
        int AlmoxCentral_Ven { get; set; }
        string ObraFiscal_Ven { get; set; }
        int TipoVenda_Ven { get; set; }
        int DiaRepasse_Ven { get; set; }
        /// <summary>
        /// ValProvisaoCurto_Ven and ValProvisaoLongo_Ven are non-nullable decimal, unlike the
        /// earlier amounts, so they need no null handling.
        /// </summary>
        decimal ValProvisaoCurto_Ven { get; set; }
        decimal ValProvisaoLongo_Ven { get; set; }
        string CapProvisaoCurto_Ven { get; set; }
        string CapProvisaoLongo_Ven { get; set; }
        int CarenciaAtrasoCorrecao_ven { get; set; }
        int AntecipaCorrecao_ven { get; set; }
        int CobrarJurosRecPosChave_ven { get; set; }
        DateTime? DataIniContrato_Ven { get; set; }
        DateTime? DataFimContrato_Ven { get; set; }
        int TipoFianca_ven { get; set; }
        string Txt1Fianca_ven { get; set; }
        string Txt2Fianca_ven { get; set; }
        string Txt3Fianca_ven { get; set; }
        DateTime? DataFianca_ven { get; set; }
        decimal? ValFianca_ven { get; set; }
        string NomeSegIncendio_ven { get; set; }
        string ApoliceSegIncendio_ven { get; set; }
        decimal? ValSegIncendio_ven { get; set; }
        DateTime? DataVencSegIncendio_ven { get; set; }
        /// <summary>
        /// MultaFracionada_ven and the byte flags after it are bool in IVendaHist, so conversion
        /// must choose a rule such as value != 0.
        /// </summary>
        byte MultaFracionada_ven { get; set; }
        byte AntecipaJurosLinear_ven { get; set; }
        decimal ValDescontoImposto_ven { get; set; }
        /// <summary>
        /// PeriodoMesReajuste_ven is int? while PeriodoMesReajuste_vhist is short, so null needs a
        /// default and values beyond 32767 wrap.
        /// </summary>
        int? PeriodoMesReajuste_ven { get; set; }
        string HistLanc_ven { get; set; }
        string HistLancRec_ven { get; set; }
        string HistLancJurosCorrecao_ven { get; set; }
        byte ZerarCorrecaoNegativa_ven { get; set; }
        byte JuroAtrasoMensal_ven { get; set; }
        byte CorrecaoCrescente_ven { get; set; }
        byte SPEDPisCofins_ven { get; set; }
        byte CorrecaoAtrasoPerson_ven { get; set; }
        string ContratoCEF_ven { get; set; }
        int Atividade_ven { get; set; }
        decimal ValProvisaoCurtoBaixa_ven { get; set; }
        decimal ValProvisaoLongoBaixa_ven { get; set; }
        decimal ValProvisaoCurtoCessao_ven { get; set; }
        decimal ValProvisaoLongoCessao_ven { get; set; }
        string CapProvisaoCurtoBaixa_ven { get; set; }
        string CapProvisaoLongoBaixa_ven { get; set; }
        string HistLancBaixaProvisao_ven { get; set; }
        decimal Validador_ven { get; set; }
        int JurosAnual_ven { get; set; }
        int PeriodoMesJuros_ven { get; set; }
        decimal ValPrestServico_ven { get; set; }
        byte AnteciparCorrecaoProxPer_ven { get; set; }
        byte RET_ven { get; set; }
        /// <summary>
        /// NumRet_ven, NumCsf_ven and UtilizarDescUltimaParc_ven are nullable, but IVendaHist
        /// declares them non-nullable, and UtilizarDescUltimaParc is a bool there.
        /// </summary>
        int? NumRet_ven { get; set; }
        int? NumCsf_ven { get; set; }
        byte? UtilizarDescUltimaParc_ven { get; set; }
    }
}
