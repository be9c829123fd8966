/*
 * Declares VendaHist rows, each an entry for a sale given by company, site, sale number and
 * Num_vhist. An entry records the change's user, dates and TipoMnt_vhist, then the sale's terms,
 * amounts, provisions, guarantees, insurance and accounting texts. Many fields repeat ones in
 * IVendas under a _vhist suffix with different types: several byte flags become bool, nullable
 * values become non-nullable, and some ints become short or byte. Only Empresa_vhist carries
 * KeyAttribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaHist")]
    public interface IVendaHist : IDataBase
    {
        [KeyAttribute]
        short Empresa_vhist { get; set; }
        string Obra_vhist { get; set; }
        int NumVend_vhist { get; set; }
        int Num_vhist { get; set; }
        string UsrCad_vhist { get; set; }
        DateTime DataCad_vhist { get; set; }
        byte TipoMnt_vhist { get; set; }
        int NumNovaVend_vhist { get; set; }
        /// <summary>
        /// Juros_vhist and Multa_vhist are non-nullable decimal, whereas Juros_Ven and Multa_Ven
        /// are decimal?. Copying needs a fallback such as Juros_Ven ?? 0m, which turns null into 0.
        /// </summary>
        decimal Juros_vhist { get; set; }
        decimal Multa_vhist { get; set; }
        /// <summary>
        /// CarenciaAtraso_vhist is short while CarenciaAtraso_Ven is int, so an unchecked cast
        /// wraps values above 32767. For example, 40000 becomes -25536.
        /// </summary>
        short CarenciaAtraso_vhist { get; set; }
        /// <summary>
        /// Retroagirldx_vhist and RetroagirIdx_Ven are different identifiers, so code pairing
        /// IVendas and IVendaHist properties by identical name will not match them.
        /// </summary>
        short Retroagirldx_vhist { get; set; }
        DateTime DataBaseResiduo_vhist { get; set; }
        /// <summary>
        /// The byte fields from JurContrato_vhist to PlanoIndexador_vhist face int or int? fields
        /// in IVendas. For example, PlanoIndexador_Ven is int?, so null needs a default and values
        /// above 255 do not fit.
        /// </summary>
        byte JurContrato_vhist { get; set; }
        byte GerarResiduo_vhist { get; set; }
        byte ReajusteAnual_vhist { get; set; }
        byte CorrecaoProRata_vhist { get; set; }
        /// <summary>
        /// CorreacaoAtr_vhist and CorrecaoAtr_Ven are also different identifiers and must be paired
        /// explicitly.
        /// </summary>
        byte CorreacaoAtr_vhist { get; set; }
        byte AniversarioContr_vhist { get; set; }
        byte PlanoIndexador_vhist { get; set; }
        short CarenciaAtrasoCorrecao_vhist { get; set; }
        byte AntecipaCorrecao_vhist { get; set; }
        byte CobrarJurosRecPosChave_vhist { get; set; }
        DateTime DataMnt_vhist { get; set; }
        string ObraFiscal_vhist { get; set; }
        /// <summary>
        /// MultaFracionada_vhist and the other bool flags here face byte fields in IVendas. A
        /// conversion such as value != 0 maps both 1 and 2 to true and loses the stored code.
        /// </summary>
        bool MultaFracionada_vhist { get; set; }
        bool AntecipaJurosLinear_vhist { get; set; }
        short PeriodoMesReajuste_vhist { get; set; }
        /// <summary>
        /// Contrato_vhist, Vendedor_vhist and Cliente_vhist are non-nullable int while their
        /// IVendas fields are int?, so null must become a chosen value when copied.
        /// </summary>
        int Contrato_vhist { get; set; }
        int Vendedor_vhist { get; set; }
        int Cliente_vhist { get; set; }
        decimal ValorTot_vhist { get; set; }
        decimal ValDesconto_vhist { get; set; }
        string UsrCadVen_vhist { get; set; }
        string UsrStatus_vhist { get; set; }
        string IntExt_vhist { get; set; }
        DateTime DataVen_vhist { get; set; }
        /// <summary>
        /// StatusVen_vhist is byte while Status_Ven is int?, so a status above 255 overflows.
        /// </summary>
        byte StatusVen_vhist { get; set; }
        decimal ValAcrescimo_vhist { get; set; }
        byte Adiantamento_vhist { get; set; }
        string StatusEscritura_vhist { get; set; }
        string StatusCobranca_vhist { get; set; }
        decimal ValCorretagem_vhist { get; set; }
        decimal ValLiberarCorretor_vhist { get; set; }
        byte Anexos_vhist { get; set; }
        /// <summary>
        /// DataCessao_vhist and DataCancel_vhist are non-nullable DateTime, while DataCessao_Ven
        /// and DataCancel_Ven are nullable. A sale without those dates must still store some
        /// DateTime here, and the same holds for the contract, guarantee and insurance dates below.
        /// </summary>
        DateTime DataCessao_vhist { get; set; }
        DateTime DataCancel_vhist { get; set; }
        short CodDvg_vhist { get; set; }
        short NumFin_vhist { get; set; }
        byte CobrarTaxaBol_vhist { get; set; }
        DateTime DataCadVen_vhist { get; set; }
        byte AlmoxCentral_vhist { get; set; }
        byte TipoVenda_vhist { get; set; }
        byte DiaRepasse_vhist { get; set; }
        decimal ValProvisaoCurto_vhist { get; set; }
        decimal ValProvisaoLongo_vhist { get; set; }
        string CapProvisaoCurto_vhist { get; set; }
        string CapProvisaoLongo_vhist { get; set; }
        DateTime DataIniContrato_vhist { get; set; }
        DateTime DataFimContrato_vhist { get; set; }
        byte TipoFianca_vhist { get; set; }
        string Txt1Fianca_vhist { get; set; }
        string Txt2Fianca_vhist { get; set; }
        string Txt3Fianca_vhist { get; set; }
        DateTime DataFianca_vhist { get; set; }
        decimal ValFianca_vhist { get; set; }
        string NomeSegIncendio_vhist { get; set; }
        string ApoliceSegIncendio_vhist { get; set; }
        decimal ValSegIncendio_vhist { get; set; }
        DateTime DataVencSegIncendio_vhist { get; set; }
        decimal ValDescontoImposto_vhist { get; set; }
        DateTime DataAprovacao_vhist { get; set; }
        string UsrAprovacao_vhist { get; set; }
        string HistLanc_vhist { get; set; }
        string HistLancRec_vhist { get; set; }
        string HistLancJurosCorrecao_vhist { get; set; }
        bool ZerarCorrecaoNegativa_vhist { get; set; }
        bool JuroAtrasoMensal_vhist { get; set; }
        bool CorrecaoCrescente_vhist { get; set; }
        bool SPEDPisCofins_vhist { get; set; }
        bool CorrecaoAtrasoPerson_vhist { get; set; }
        string ContratoCEF_vhist { get; set; }
        byte Atividade_vhist { get; set; }
        decimal ValProvisaoCurtoBaixa_vhist { get; set; }
        decimal ValProvisaoLongoBaixa_vhist { get; set; }
        decimal ValProvisaoCurtoCessao_vhist { get; set; }
        decimal ValProvisaoLongoCessao_vhist { get; set; }
        string CapProvisaoCurtoBaixa_vhist { get; set; }
        string CapProvisaoLongoBaixa_vhist { get; set; }
        string HistLancBaixaProvisao_vhist { get; set; }
        decimal Validador_vhist { get; set; }
        byte JurosAnual_vhist { get; set; }
        short PeriodoMesJuros_vhist { get; set; }
        decimal ValPrestServico_vhist { get; set; }
        bool AnteciparCorrecaoProxPer_vhist { get; set; }
        /// <summary>
        /// ValDescontoReneg_vhist, ValAcrescimoReneg_vhist, ValRenegociado_vhist,
        /// PendenteValidarAlcada_vhist and DataAssinaturaCessao_vhist have no same-named field in
        /// IVendas. Copying from an IVendas therefore leaves them to be set separately.
        /// </summary>
        decimal ValDescontoReneg_vhist { get; set; }
        decimal ValAcrescimoReneg_vhist { get; set; }
        decimal ValRenegociado_vhist { get; set; }
        bool PendenteValidarAlcada_vhist { get; set; }
        bool RET_vhist { get; set; }
        /// <summary>
        /// NumRet_vhist is short and NumCsf_vhist is int, both non-nullable, while NumRet_ven and
        /// NumCsf_ven are int?.
        /// </summary>
        short NumRet_vhist { get; set; }
        int NumCsf_vhist { get; set; }
        bool UtilizarDescUltimaParc_vhist { get; set; }
        DateTime DataAssinaturaCessao_vhist { get; set; }
    }
}
