/*
 * Declares the column set of the VendasRecebidas table as settable properties: amounts as decimal,
 * dates as DateTime and many options as int or byte. Unlike IVendasSeguro and IWebhook, it neither
 * extends IDataBase nor marks any member with Key. Nullable types mark the values that can come
 * back as null.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendasRecebidas")]
    public interface IVendasRecebidas
    {
        /// <summary>
        /// The suffix casing varies across members (_vrec, _VRec, _Vrec). Keep each spelling
        /// exactly as written, because renaming a property changes the name the mapping sees.
        /// </summary>
        short Empresa_vrec { get; set; }
        int Num_VRec { get; set; }
        string Obra_VRec { get; set; }
        int? Contrato_VRec { get; set; }
        int? Vendedor_VRec { get; set; }
        int? Cliente_VRec { get; set; }
        /// <summary>
        /// ValorTot_VRec, Juros_VRec, Multa_VRec, Desconto_VRec and Acrescimo_VRec are all nullable
        /// decimals. C# lifted arithmetic returns null if any operand is null, so 100m + Juros_VRec
        /// gives null when Juros_VRec is unset.
        /// </summary>
        decimal? ValorTot_VRec { get; set; }
        decimal? Juros_VRec { get; set; }
        decimal? Multa_VRec { get; set; }
        decimal? Desconto_VRec { get; set; }
        string User_VRec { get; set; }
        string IntExt_VRec { get; set; }
        System.DateTime? Data_VRec { get; set; }
        int? Status_VRec { get; set; }
        string UserStatus_VRec { get; set; }
        decimal? Acrescimo_VRec { get; set; }
        int? PlanoIndexador_VRec { get; set; }
        int? JurContrato_VRec { get; set; }
        int? Adiantamento_VRec { get; set; }
        string StatusEscritura_VRec { get; set; }
        string StatusCobranca_VRec { get; set; }
        decimal? VlrCorretagem_VRec { get; set; }
        decimal? VlrLiberarCorretor_VRec { get; set; }
        int? ReajusteAnual_VRec { get; set; }
        int? GerarResiduo_VRec { get; set; }
        /// <summary>
        /// From here, several counters and options are non-nullable int, so a null value cannot be
        /// held on these members.
        /// </summary>
        int CarenciaAtraso_VRec { get; set; }
        int RetroagirIdx_VRec { get; set; }
        System.DateTime? DataBaseResiduo_Vrec { get; set; }
        int CorrecaoAtr_VRec { get; set; }
        int CorrecaoProRata_VRec { get; set; }
        int? Anexos_Vrec { get; set; }
        System.DateTime? DataCessao_Vrec { get; set; }
        System.DateTime? DataCancel_Vrec { get; set; }
        int? CodDvg_Vrec { get; set; }
        int? NumFin_Vrec { get; set; }
        int AniversarioContr_Vrec { get; set; }
        int CobrarTaxaBol_Vrec { get; set; }
        System.DateTime DataCad_Vrec { get; set; }
        int AlmoxCentral_Vrec { get; set; }
        string ObraFiscal_Vrec { get; set; }
        int TipoVenda_VRec { get; set; }
        int DiaRepasse_VRec { get; set; }
        /// <summary>
        /// Short-term and long-term provisions come as paired decimal values and paired string Cap
        /// fields. The Baixa and Cessao members further down follow the same pairing.
        /// </summary>
        decimal ValProvisaoCurto_Vrec { get; set; }
        decimal ValProvisaoLongo_VRec { get; set; }
        string CapProvisaoCurto_Vrec { get; set; }
        string CapProvisaoLongo_Vrec { get; set; }
        int CarenciaAtrasoCorrecao_Vrec { get; set; }
        int AntecipaCorrecao_Vrec { get; set; }
        int CobrarJurosRecPosChave_Vrec { get; set; }
        System.DateTime? DataIniContrato_Vrec { get; set; }
        System.DateTime? DataFimContrato_Vrec { get; set; }
        int TipoFianca_vrec { get; set; }
        string Txt1Fianca_vrec { get; set; }
        string Txt2Fianca_vrec { get; set; }
        string Txt3Fianca_vrec { get; set; }
        System.DateTime? DataFianca_vrec { get; set; }
        decimal? ValFianca_vrec { get; set; }
        string NomeSegIncendio_vrec { get; set; }
        string ApoliceSegIncendio_vrec { get; set; }
        decimal? ValSegIncendio_vrec { get; set; }
        System.DateTime? DataVencSegIncendio_vrec { get; set; }
        /// <summary>
        /// Several options from here on are byte rather than bool, unlike PorTaxa_vseg in
        /// IVendasSeguro. Nothing in the type limits them to 0 and 1.
        /// </summary>
        byte MultaFracionada_Vrec { get; set; }
        byte AntecipaJurosLinear_vrec { get; set; }
        decimal ValDescontoImposto_vrec { get; set; }
        int? PeriodoMesReajuste_vrec { get; set; }
        string HistLanc_vrec { get; set; }
        string HistLancRec_vrec { get; set; }
        string HistLancJurosCorrecao_vrec { get; set; }
        byte ZerarCorrecaoNegativa_vrec { get; set; }
        byte JuroAtrasoMensal_vrec { get; set; }
        byte CorrecaoCrescente_VRec { get; set; }
        byte SPEDPisCofins_vrec { get; set; }
        byte CorrecaoAtrasoPerson_vrec { get; set; }
        string ContratoCEF_vrec { get; set; }
        int Atividade_vrec { get; set; }
        decimal ValProvisaoCurtoBaixa_vrec { get; set; }
        decimal ValProvisaoLongoBaixa_vrec { get; set; }
        decimal ValProvisaoCurtoCessao_vrec { get; set; }
        decimal ValProvisaoLongoCessao_vrec { get; set; }
        string CapProvisaoCurtoBaixa_vrec { get; set; }
        string CapProvisaoLongoBaixa_vrec { get; set; }
        string HistLancBaixaProvisao_vrec { get; set; }
        decimal Validador_vrec { get; set; }
        int JurosAnual_vrec { get; set; }
        int PeriodoMesJuros_vrec { get; set; }
        decimal ValPrestServico_vrec { get; set; }
        byte AnteciparCorrecaoProxPer_vrec { get; set; }
        byte RET_vrec { get; set; }
        /// <summary>
        /// NumRet_vrec, NumCsf_vrec and UtilizarDescUltimaParc_vrec are the only nullable value
        /// types after Atividade_vrec. Among the closing members, only these three and the strings
        /// can hold null.
        /// </summary>
        int? NumRet_vrec { get; set; }
        int? NumCsf_vrec { get; set; }
        byte? UtilizarDescUltimaParc_vrec { get; set; }

    }
}
