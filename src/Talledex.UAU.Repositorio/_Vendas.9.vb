' Holds column names as string constants, nested inside the abstract partial class _Vendas, which
' inherits SqlClientEntity. Other code can name a column through a checked identifier such as
' ColumnNames.Num_Ven instead of a string literal. Each constant's value is spelled exactly like
' its identifier, so the name maps to the column with no translation step. The nested partial
' class VendasColumnNames declares no members here, and nothing in this declaration links it to
' ColumnNames.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity

#Region "Classe de nomes de colunas"

    Partial Public Class VendasColumnNames
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of COM type libraries even if the assembly as
    ''' a whole is exposed to COM, so only .NET callers see these constants.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Every constant is a Const String, so the compiler copies its value into each assembly
        ''' that uses it; renaming a column means changing the value here and recompiling those
        ''' callers too, or they keep the old text. Each value repeats its identifier character for
        ''' character, including case: Empresa_ven ends in lowercase "_ven" while Obra_Ven ends in
        ''' "_Ven", and both spellings must be kept as written.
        ''' </summary>
        Public Const Empresa_ven As String = "Empresa_ven"
        Public Const Obra_Ven As String = "Obra_Ven"
        Public Const Num_Ven As String = "Num_Ven"
        Public Const Contrato_Ven As String = "Contrato_Ven"
        Public Const Vendedor_Ven As String = "Vendedor_Ven"
        Public Const Cliente_Ven As String = "Cliente_Ven"
        Public Const ValorTot_Ven As String = "ValorTot_Ven"
        ''' <summary>
        ''' Juros_Ven here and JurContrato_ven below are two separate constants with different
        ''' values, so code that means one column cannot reach the other by a near-miss spelling.
        ''' </summary>
        Public Const Juros_Ven As String = "Juros_Ven"
        Public Const Multa_Ven As String = "Multa_Ven"
        Public Const Desconto_Ven As String = "Desconto_Ven"
        Public Const User_Ven As String = "User_Ven"
        Public Const IntExt_Ven As String = "IntExt_Ven"
        ''' <summary>
        ''' Data_Ven, DataCad_Ven, DataCessao_Ven and DataCancel_Ven each hold their own distinct
        ''' string; none is derived from another, so adding a date column means adding a new
        ''' constant rather than reusing one.
        ''' </summary>
        Public Const Data_Ven As String = "Data_Ven"
        Public Const Status_Ven As String = "Status_Ven"
        Public Const UserStatus_Ven As String = "UserStatus_Ven"
        Public Const Acrescimo_Ven As String = "Acrescimo_Ven"
        Public Const PlanoIndexador_Ven As String = "PlanoIndexador_Ven"
        Public Const JurContrato_ven As String = "JurContrato_ven"
        Public Const Adiantamento_ven As String = "Adiantamento_ven"
        Public Const StatusEscritura_Ven As String = "StatusEscritura_Ven"
        Public Const StatusCobranca_Ven As String = "StatusCobranca_Ven"
        Public Const VlrCorretagem_Ven As String = "VlrCorretagem_Ven"
        Public Const VlrLiberarCorretor_Ven As String = "VlrLiberarCorretor_Ven"
        Public Const ReajusteAnual_Ven As String = "ReajusteAnual_Ven"
        Public Const GerarResiduo_Ven As String = "GerarResiduo_Ven"
        Public Const CarenciaAtraso_Ven As String = "CarenciaAtraso_Ven"
        Public Const RetroagirIdx_Ven As String = "RetroagirIdx_Ven"
        Public Const DataBaseResiduo_Ven As String = "DataBaseResiduo_Ven"
        Public Const CorrecaoAtr_Ven As String = "CorrecaoAtr_Ven"
        Public Const CorrecaoProRata_Ven As String = "CorrecaoProRata_Ven"
        Public Const Anexos_ven As String = "Anexos_ven"
        Public Const DataCessao_Ven As String = "DataCessao_Ven"
        Public Const DataCancel_Ven As String = "DataCancel_Ven"
        Public Const CodDvg_Ven As String = "CodDvg_Ven"
        Public Const NumFin_Ven As String = "NumFin_Ven"
        Public Const AniversarioContr_Ven As String = "AniversarioContr_Ven"
        Public Const CobrarTaxaBol_Ven As String = "CobrarTaxaBol_Ven"
        Public Const DataCad_Ven As String = "DataCad_Ven"
        Public Const AlmoxCentral_Ven As String = "AlmoxCentral_Ven"
        Public Const ObraFiscal_Ven As String = "ObraFiscal_Ven"
        Public Const TipoVenda_Ven As String = "TipoVenda_Ven"
        Public Const DiaRepasse_Ven As String = "DiaRepasse_Ven"
        ''' <summary>
        ''' The four provision constants here have counterparts further down with the suffixes Baixa
        ''' and Cessao, such as ValProvisaoCurtoBaixa_ven. They are distinct strings and name
        ''' distinct columns.
        ''' </summary>
        Public Const ValProvisaoCurto_Ven As String = "ValProvisaoCurto_Ven"
        Public Const ValProvisaoLongo_Ven As String = "ValProvisaoLongo_Ven"
        Public Const CapProvisaoCurto_Ven As String = "CapProvisaoCurto_Ven"
        Public Const CapProvisaoLongo_Ven As String = "CapProvisaoLongo_Ven"
        ''' <summary>
        ''' CarenciaAtrasoCorrecao_ven is a separate value from CarenciaAtraso_Ven declared above.
        ''' The two also differ in suffix case, so neither can stand in for the other.
        ''' </summary>
        Public Const CarenciaAtrasoCorrecao_ven As String = "CarenciaAtrasoCorrecao_ven"
        Public Const AntecipaCorrecao_ven As String = "AntecipaCorrecao_ven"
        Public Const CobrarJurosRecPosChave_ven As String = "CobrarJurosRecPosChave_ven"
        Public Const DataIniContrato_Ven As String = "DataIniContrato_Ven"
        Public Const DataFimContrato_Ven As String = "DataFimContrato_Ven"
        Public Const TipoFianca_ven As String = "TipoFianca_ven"
        Public Const Txt1Fianca_ven As String = "Txt1Fianca_ven"
        Public Const Txt2Fianca_ven As String = "Txt2Fianca_ven"
        Public Const Txt3Fianca_ven As String = "Txt3Fianca_ven"
        Public Const DataFianca_ven As String = "DataFianca_ven"
        Public Const ValFianca_ven As String = "ValFianca_ven"
        Public Const NomeSegIncendio_ven As String = "NomeSegIncendio_ven"
        Public Const ApoliceSegIncendio_ven As String = "ApoliceSegIncendio_ven"
        Public Const ValSegIncendio_ven As String = "ValSegIncendio_ven"
        Public Const DataVencSegIncendio_ven As String = "DataVencSegIncendio_ven"
        Public Const MultaFracionada_ven As String = "MultaFracionada_ven"
        Public Const AntecipaJurosLinear_ven As String = "AntecipaJurosLinear_ven"
        Public Const ValDescontoImposto_ven As String = "ValDescontoImposto_ven"
        Public Const PeriodoMesReajuste_ven As String = "PeriodoMesReajuste_ven"
        Public Const HistLanc_ven As String = "HistLanc_ven"
        Public Const HistLancRec_ven As String = "HistLancRec_ven"
        Public Const HistLancJurosCorrecao_ven As String = "HistLancJurosCorrecao_ven"
        Public Const ZerarCorrecaoNegativa_ven As String = "ZerarCorrecaoNegativa_ven"
        Public Const JuroAtrasoMensal_ven As String = "JuroAtrasoMensal_ven"
        Public Const CorrecaoCrescente_ven As String = "CorrecaoCrescente_ven"
        Public Const SPEDPisCofins_ven As String = "SPEDPisCofins_ven"
        Public Const CorrecaoAtrasoPerson_ven As String = "CorrecaoAtrasoPerson_ven"
        Public Const ContratoCEF_ven As String = "ContratoCEF_ven"
        Public Const Atividade_ven As String = "Atividade_ven"
        ''' <summary>
        ''' The lowercase "_ven" suffix is used consistently from here to the end of the class,
        ''' unlike the earlier mix of "_Ven" and "_ven".
        ''' </summary>
        Public Const ValProvisaoCurtoBaixa_ven As String = "ValProvisaoCurtoBaixa_ven"
        Public Const ValProvisaoLongoBaixa_ven As String = "ValProvisaoLongoBaixa_ven"
        Public Const ValProvisaoCurtoCessao_ven As String = "ValProvisaoCurtoCessao_ven"
        Public Const ValProvisaoLongoCessao_ven As String = "ValProvisaoLongoCessao_ven"
        Public Const CapProvisaoCurtoBaixa_ven As String = "CapProvisaoCurtoBaixa_ven"
        Public Const CapProvisaoLongoBaixa_ven As String = "CapProvisaoLongoBaixa_ven"
        Public Const HistLancBaixaProvisao_ven As String = "HistLancBaixaProvisao_ven"
        Public Const Validador_ven As String = "Validador_ven"
        Public Const JurosAnual_ven As String = "JurosAnual_ven"
        Public Const PeriodoMesJuros_ven As String = "PeriodoMesJuros_ven"
        Public Const ValPrestServico_ven As String = "ValPrestServico_ven"
        Public Const AnteciparCorrecaoProxPer_ven As String = "AnteciparCorrecaoProxPer_ven"
        ''' <summary>
        ''' RET_ven and NumRet_ven are distinct values that differ in more than letter case. Any
        ''' comparison of column names that ignores case still keeps the two apart.
        ''' </summary>
        Public Const RET_ven As String = "RET_ven"
        Public Const NumRet_ven As String = "NumRet_ven"
        Public Const NumCsf_ven As String = "NumCsf_ven"
        ''' <summary>
        ''' This is the last constant. A new column is added by declaring another Public Const whose
        ''' value equals its identifier, which follows the same pattern as every line above.
        ''' </summary>
        Public Const UtilizarDescUltimaParc_ven As String = "UtilizarDescUltimaParc_ven"

    End Class

#End Region

End Class
