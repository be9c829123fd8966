' Supplies column-name strings and matching typed ADODB parameter definitions for an entity class
' derived from SqlClientEntity, spread across partial class parts. The nested Parameters class
' exposes shared read-only properties. Each one calls UAUADODBUtil.CriaADODBAParameter with an
' "@"-prefixed name, a type, and either a size or a pair of Short values, so callers can bind
' values to commands without retyping those details. The nested VendasRecebidasColumnNames class
' returns the bare column names as instance properties and is marked for COM exposure. Neither
' class holds state or needs a call order; they are linked only by the rule that a parameter name
' is its column name with "@" in front.
Imports System
Imports UAUADODB

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendasRecebidas
  Inherits SqlClientEntity

#Region "Parameters"
  Partial Public Class Parameters

    'PeriodoMesReajuste_vrec
    Public Shared ReadOnly Property PeriodoMesReajuste_vrec() As Parameter
      Get
        ' Nothing is cached here, so every read of the property calls the factory again. If you
        ' set a value on the returned Parameter, keep that reference and add it to the command,
        ' rather than reading the property a second time. The size argument is 0 for this
        ' fixed-width SmallInt, and the same holds for the other Bit, TinyInt, SmallInt and Int
        ' parameters in this class.
        Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesReajuste_vrec", System.Data.SqlDbType.SmallInt, 0)
      End Get
    End Property

    'HistLanc_vrec
    Public Shared ReadOnly Property HistLanc_vrec() As Parameter
      Get
        ' The declared length of 500 is shared with HistLancRec_vrec, HistLancJurosCorrecao_vrec
        ' and HistLancBaixaProvisao_vrec. Keep the four in step if one of them is resized, so the
        ' history-text parameters stay alike.
        Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_vrec", System.Data.SqlDbType.VarChar, 500)
      End Get
    End Property

    'HistLancRec_vrec
    Public Shared ReadOnly Property HistLancRec_vrec() As Parameter
      Get
        ' The name after "@" must equal the string returned by the column-name property of the
        ' same name, including its casing, because that pairing is the only link between the two
        ' nested classes.
        Return UAUADODBUtil.CriaADODBAParameter("@HistLancRec_vrec", System.Data.SqlDbType.VarChar, 500)
      End Get
    End Property

    'HistLancJurosCorrecao_vrec
    Public Shared ReadOnly Property HistLancJurosCorrecao_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@HistLancJurosCorrecao_vrec", System.Data.SqlDbType.VarChar, 500)
      End Get
    End Property

    'ZerarCorrecaoNegativa_vrec
    Public Shared ReadOnly Property ZerarCorrecaoNegativa_vrec() As Parameter
      Get
        ' This flag is passed as SqlDbType.Bit with size 0, like ZerarCorrecaoNegativa_vrec's
        ' neighbours JuroAtrasoMensal_vrec, CorrecaoCrescente_VRec, SPEDPisCofins_vrec and
        ' CorrecaoAtrasoPerson_vrec, which keeps their declarations uniform.
        Return UAUADODBUtil.CriaADODBAParameter("@ZerarCorrecaoNegativa_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'JuroAtrasoMensal_vrec
    Public Shared ReadOnly Property JuroAtrasoMensal_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@JuroAtrasoMensal_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'CorrecaoCrescente_VRec
    Public Shared ReadOnly Property CorrecaoCrescente_VRec() As Parameter
      Get
        ' This parameter's name keeps the mixed-case suffix "_VRec" while most of its neighbours
        ' use "_vrec". The string must match the column-name property CorrecaoCrescente_VRec
        ' exactly, so it should not be normalised on its own.
        Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoCrescente_VRec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'SPEDPisCofins_vrec
    Public Shared ReadOnly Property SPEDPisCofins_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@SPEDPisCofins_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'CorrecaoAtrasoPerson_vrec
    Public Shared ReadOnly Property CorrecaoAtrasoPerson_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CorrecaoAtrasoPerson_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'ContratoCEF_vrec
    Public Shared ReadOnly Property ContratoCEF_vrec() As Parameter
      Get
        ' This is a VarChar of length 20, the only parameter here with that width. A change to it
        ' should be mirrored wherever the value is produced.
        Return UAUADODBUtil.CriaADODBAParameter("@ContratoCEF_vrec", System.Data.SqlDbType.VarChar, 20)
      End Get
    End Property

    'Atividade_vrec
    Public Shared ReadOnly Property Atividade_vrec() As Parameter
      Get
        ' TinyInt is passed with size 0 because the type fixes its own width. JurosAnual_vrec is
        ' declared the same way.
        Return UAUADODBUtil.CriaADODBAParameter("@Atividade_vrec", System.Data.SqlDbType.TinyInt, 0)
      End Get
    End Property

    'ValProvisaoCurtoBaixa_vrec
    Public Shared ReadOnly Property ValProvisaoCurtoBaixa_vrec() As Parameter
      Get
        ' This call passes a DataTypeEnum.adDouble plus two Short literals, 18 and 6 (the S suffix
        ' makes them Short), instead of a SqlDbType and one size. A different overload of the
        ' factory is therefore used. The same 18, 6 pair appears on every Val* parameter in this
        ' class.
        Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurtoBaixa_vrec", DataTypeEnum.adDouble, 18, 6S)
      End Get
    End Property

    'ValProvisaoLongoBaixa_vrec
    Public Shared ReadOnly Property ValProvisaoLongoBaixa_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongoBaixa_vrec", DataTypeEnum.adDouble, 18, 6S)
      End Get
    End Property

    'ValProvisaoCurtoCessao_vrec
    Public Shared ReadOnly Property ValProvisaoCurtoCessao_vrec() As Parameter
      Get
        ' The Cessao variants repeat the Baixa variants' type and 18, 6 pair. Keep all four
        ' provision values alike when editing one.
        Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoCurtoCessao_vrec", DataTypeEnum.adDouble, 18, 6S)
      End Get
    End Property

    'ValProvisaoLongoCessao_vrec
    Public Shared ReadOnly Property ValProvisaoLongoCessao_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@ValProvisaoLongoCessao_vrec", DataTypeEnum.adDouble, 18, 6S)
      End Get
    End Property

    'CapProvisaoCurtoBaixa_vrec
    Public Shared ReadOnly Property CapProvisaoCurtoBaixa_vrec() As Parameter
      Get
        ' The Cap* parameters are VarChar of length 30, unlike the 500-long history texts. Both
        ' Curto and Long variants use the same width.
        Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoCurtoBaixa_vrec", System.Data.SqlDbType.VarChar, 30)
      End Get
    End Property

    'CapProvisaoLongoBaixa_vrec
    Public Shared ReadOnly Property CapProvisaoLongoBaixa_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@CapProvisaoLongoBaixa_vrec", System.Data.SqlDbType.VarChar, 30)
      End Get
    End Property

    'HistLancBaixaProvisao_vrec
    Public Shared ReadOnly Property HistLancBaixaProvisao_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@HistLancBaixaProvisao_vrec", System.Data.SqlDbType.VarChar, 500)
      End Get
    End Property

    'Validador_vrec
    Public Shared ReadOnly Property Validador_vrec() As Parameter
      Get
        ' Validador_vrec is the only parameter here given the pair 22, 14 rather than 18, 6.
        ' Copying a Val* declaration onto it would change the values passed to the factory.
        Return UAUADODBUtil.CriaADODBAParameter("@Validador_vrec", DataTypeEnum.adDouble, 22, 14S)
      End Get
    End Property

    'JurosAnual_vrec
    Public Shared ReadOnly Property JurosAnual_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@JurosAnual_vrec", System.Data.SqlDbType.TinyInt, 0)
      End Get
    End Property

    'PeriodoMesJuros_vrec
    Public Shared ReadOnly Property PeriodoMesJuros_vrec() As Parameter
      Get
        ' PeriodoMesJuros_vrec is a SmallInt like PeriodoMesReajuste_vrec, and both are declared
        ' with size 0.
        Return UAUADODBUtil.CriaADODBAParameter("@PeriodoMesJuros_vrec", System.Data.SqlDbType.SmallInt, 0)
      End Get
    End Property

    'ValPrestServico_vrec
    Public Shared ReadOnly Property ValPrestServico_vrec() As Parameter
      Get
        ' ValPrestServico_vrec follows the same adDouble 18, 6 declaration as the provision
        ' values, so all Val* parameters stay uniform.
        Return UAUADODBUtil.CriaADODBAParameter("@ValPrestServico_vrec", DataTypeEnum.adDouble, 18, 6S)
      End Get
    End Property

    'AnteciparCorrecaoProxPer_vrec
    Public Shared ReadOnly Property AnteciparCorrecaoProxPer_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@AnteciparCorrecaoProxPer_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'RET_vrec
    Public Shared ReadOnly Property RET_vrec() As Parameter
      Get
        ' RET_vrec is a Bit flag, while NumRet_vrec just below it is a SmallInt. The two are
        ' separate parameters with different types despite the shared stem.
        Return UAUADODBUtil.CriaADODBAParameter("@RET_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property

    'NumRet_vrec
    Public Shared ReadOnly Property NumRet_vrec() As Parameter
      Get
        Return UAUADODBUtil.CriaADODBAParameter("@NumRet_vrec", System.Data.SqlDbType.SmallInt, 0)
      End Get
    End Property

    'NumCsf_vrec
    Public Shared ReadOnly Property NumCsf_vrec() As Parameter
      Get
        ' NumCsf_vrec is the only parameter in this class declared as SqlDbType.Int.
        Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_vrec", System.Data.SqlDbType.Int, 0)
      End Get
    End Property

    'UtilizarDescUltimaParc_vrec
    Public Shared ReadOnly Property UtilizarDescUltimaParc_vrec() As Parameter
      Get
        ' UtilizarDescUltimaParc_vrec is the last parameter in this part of the class. Any new
        ' parameter added after it should follow the "@" plus column-name convention and get a
        ' matching property in VendasRecebidasColumnNames.
        Return UAUADODBUtil.CriaADODBAParameter("@UtilizarDescUltimaParc_vrec", System.Data.SqlDbType.Bit, 0)
      End Get
    End Property


  End Class
#End Region

#Region "ColumnNames"
  <Microsoft.VisualBasic.ComClass()> _
  Partial Public Class VendasRecebidasColumnNames

    ''' <summary>
    ''' ComClassAttribute exposes the class to COM, and COM creation needs a public parameterless
    ''' constructor. That is why this empty Sub New is declared explicitly and must stay public with
    ''' no arguments.
    ''' </summary>
    Public Sub New()
      ' The constructor only chains to the base constructor and sets no fields, because every
      ' property below returns a literal.
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Each property returns a string identical to its own name. Callers can therefore index rows
    ''' or build SQL by column name through these members, and a typo becomes a compile error rather
    ''' than a runtime miss.
    ''' </summary>
    Public ReadOnly Property Empresa_vrec() As String
      Get
        Return "Empresa_vrec"
      End Get
    End Property

    ''' <summary>
    ''' The suffix casing varies between "_vrec", "_VRec" and "_Vrec" and is returned exactly as
    ''' written. Any code that compares these names case-sensitively relies on that exact casing.
    ''' </summary>
    Public ReadOnly Property Num_VRec() As String
      Get
        Return "Num_VRec"
      End Get
    End Property

    Public ReadOnly Property Obra_VRec() As String
      Get
        Return "Obra_VRec"
      End Get
    End Property

    Public ReadOnly Property Contrato_VRec() As String
      Get
        Return "Contrato_VRec"
      End Get
    End Property

    Public ReadOnly Property Vendedor_VRec() As String
      Get
        Return "Vendedor_VRec"
      End Get
    End Property

    Public ReadOnly Property Cliente_VRec() As String
      Get
        Return "Cliente_VRec"
      End Get
    End Property

    ''' <summary>
    ''' ValorTot_VRec has no matching member in the Parameters part shown here. Only the columns
    ''' listed after ValDescontoImposto_vrec have a parameter alongside them in this class part.
    ''' </summary>
    Public ReadOnly Property ValorTot_VRec() As String
      Get
        Return "ValorTot_VRec"
      End Get
    End Property

    Public ReadOnly Property Juros_VRec() As String
      Get
        Return "Juros_VRec"
      End Get
    End Property

    Public ReadOnly Property Multa_VRec() As String
      Get
        Return "Multa_VRec"
      End Get
    End Property

    Public ReadOnly Property Desconto_VRec() As String
      Get
        Return "Desconto_VRec"
      End Get
    End Property

    Public ReadOnly Property User_VRec() As String
      Get
        Return "User_VRec"
      End Get
    End Property

    Public ReadOnly Property IntExt_VRec() As String
      Get
        Return "IntExt_VRec"
      End Get
    End Property

    Public ReadOnly Property Data_VRec() As String
      Get
        Return "Data_VRec"
      End Get
    End Property

    Public ReadOnly Property Status_VRec() As String
      Get
        Return "Status_VRec"
      End Get
    End Property

    Public ReadOnly Property UserStatus_VRec() As String
      Get
        Return "UserStatus_VRec"
      End Get
    End Property

    Public ReadOnly Property Acrescimo_VRec() As String
      Get
        Return "Acrescimo_VRec"
      End Get
    End Property

    Public ReadOnly Property PlanoIndexador_VRec() As String
      Get
        Return "PlanoIndexador_VRec"
      End Get
    End Property

    Public ReadOnly Property JurContrato_VRec() As String
      Get
        Return "JurContrato_VRec"
      End Get
    End Property

    Public ReadOnly Property Adiantamento_VRec() As String
      Get
        Return "Adiantamento_VRec"
      End Get
    End Property

    Public ReadOnly Property StatusEscritura_VRec() As String
      Get
        Return "StatusEscritura_VRec"
      End Get
    End Property

    Public ReadOnly Property StatusCobranca_VRec() As String
      Get
        Return "StatusCobranca_VRec"
      End Get
    End Property

    Public ReadOnly Property VlrCorretagem_VRec() As String
      Get
        Return "VlrCorretagem_VRec"
      End Get
    End Property

    Public ReadOnly Property VlrLiberarCorretor_VRec() As String
      Get
        Return "VlrLiberarCorretor_VRec"
      End Get
    End Property

    Public ReadOnly Property ReajusteAnual_VRec() As String
      Get
        Return "ReajusteAnual_VRec"
      End Get
    End Property

    Public ReadOnly Property GerarResiduo_VRec() As String
      Get
        Return "GerarResiduo_VRec"
      End Get
    End Property

    Public ReadOnly Property CarenciaAtraso_VRec() As String
      Get
        Return "CarenciaAtraso_VRec"
      End Get
    End Property

    Public ReadOnly Property RetroagirIdx_VRec() As String
      Get
        Return "RetroagirIdx_VRec"
      End Get
    End Property

    ''' <summary>
    ''' DataBaseResiduo_Vrec mixes the "_Vrec" casing with the "_VRec" used by the neighbouring
    ''' GerarResiduo_VRec. Keep each string as it stands.
    ''' </summary>
    Public ReadOnly Property DataBaseResiduo_Vrec() As String
      Get
        Return "DataBaseResiduo_Vrec"
      End Get
    End Property

    Public ReadOnly Property CorrecaoAtr_VRec() As String
      Get
        Return "CorrecaoAtr_VRec"
      End Get
    End Property

    Public ReadOnly Property CorrecaoProRata_VRec() As String
      Get
        Return "CorrecaoProRata_VRec"
      End Get
    End Property

    Public ReadOnly Property Anexos_Vrec() As String
      Get
        Return "Anexos_Vrec"
      End Get
    End Property

    Public ReadOnly Property DataCessao_Vrec() As String
      Get
        Return "DataCessao_Vrec"
      End Get
    End Property

    Public ReadOnly Property DataCancel_Vrec() As String
      Get
        Return "DataCancel_Vrec"
      End Get
    End Property

    Public ReadOnly Property CodDvg_Vrec() As String
      Get
        Return "CodDvg_Vrec"
      End Get
    End Property

    Public ReadOnly Property NumFin_Vrec() As String
      Get
        Return "NumFin_Vrec"
      End Get
    End Property

    Public ReadOnly Property AniversarioContr_Vrec() As String
      Get
        Return "AniversarioContr_Vrec"
      End Get
    End Property

    Public ReadOnly Property CobrarTaxaBol_Vrec() As String
      Get
        Return "CobrarTaxaBol_Vrec"
      End Get
    End Property

    Public ReadOnly Property DataCad_Vrec() As String
      Get
        Return "DataCad_Vrec"
      End Get
    End Property

    'AlmoxCentral_Vrec
    Public ReadOnly Property AlmoxCentral_Vrec() As String
      Get
        ' The text is returned verbatim. Renaming the property without changing the string, or the
        ' reverse, breaks the property-name-equals-value pattern that the rest of the class keeps.
        Return "AlmoxCentral_Vrec"
      End Get
    End Property

    'ObraFiscal_Vrec
    Public ReadOnly Property ObraFiscal_Vrec() As String
      Get
        Return "ObraFiscal_Vrec"
      End Get
    End Property

    Public ReadOnly Property TipoVenda_VRec() As String
      Get
        Return "TipoVenda_VRec"
      End Get
    End Property

    Public ReadOnly Property DiaRepasse_VRec() As String
      Get
        Return "DiaRepasse_VRec"
      End Get
    End Property

    Public ReadOnly Property ValProvisaoCurto_Vrec() As String
      Get
        Return "ValProvisaoCurto_Vrec"
      End Get
    End Property

    ''' <summary>
    ''' ValProvisaoLongo_VRec uses "_VRec" while its sibling ValProvisaoCurto_Vrec uses "_Vrec".
    ''' Each string must match the actual column name, so these are not aligned with each other.
    ''' </summary>
    Public ReadOnly Property ValProvisaoLongo_VRec() As String
      Get
        Return "ValProvisaoLongo_VRec"
      End Get
    End Property

    Public ReadOnly Property CapProvisaoCurto_Vrec() As String
      Get
        Return "CapProvisaoCurto_Vrec"
      End Get
    End Property

    Public ReadOnly Property CapProvisaoLongo_Vrec() As String
      Get
        Return "CapProvisaoLongo_Vrec"
      End Get
    End Property

    Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec() As String
      Get
        Return "CarenciaAtrasoCorrecao_Vrec"
      End Get
    End Property

    Public ReadOnly Property AntecipaCorrecao_Vrec() As String
      Get
        Return "AntecipaCorrecao_Vrec"
      End Get
    End Property

    Public ReadOnly Property CobrarJurosRecPosChave_Vrec() As String
      Get
        Return "CobrarJurosRecPosChave_Vrec"
      End Get
    End Property

    Public ReadOnly Property DataIniContrato_Vrec() As String
      Get
        Return "DataIniContrato_Vrec"
      End Get
    End Property

    Public ReadOnly Property DataFimContrato_Vrec() As String
      Get
        Return "DataFimContrato_Vrec"
      End Get
    End Property

    ''' <summary>
    ''' The guarantee columns from TipoFianca_vrec through ValFianca_vrec, and the insurance columns
    ''' after them, are plain name strings with no type information. Any type rules for them live
    ''' outside this class.
    ''' </summary>
    Public ReadOnly Property TipoFianca_vrec() As String
      Get
        Return "TipoFianca_vrec"
      End Get
    End Property

    Public ReadOnly Property Txt1Fianca_vrec() As String
      Get
        Return "Txt1Fianca_vrec"
      End Get
    End Property

    Public ReadOnly Property Txt2Fianca_vrec() As String
      Get
        Return "Txt2Fianca_vrec"
      End Get
    End Property

    Public ReadOnly Property Txt3Fianca_vrec() As String
      Get
        Return "Txt3Fianca_vrec"
      End Get
    End Property

    Public ReadOnly Property DataFianca_vrec() As String
      Get
        Return "DataFianca_vrec"
      End Get
    End Property

    Public ReadOnly Property ValFianca_vrec() As String
      Get
        Return "ValFianca_vrec"
      End Get
    End Property

    Public ReadOnly Property NomeSegIncendio_vrec() As String
      Get
        Return "NomeSegIncendio_vrec"
      End Get
    End Property

    Public ReadOnly Property ApoliceSegIncendio_vrec() As String
      Get
        Return "ApoliceSegIncendio_vrec"
      End Get
    End Property

    Public ReadOnly Property ValSegIncendio_vrec() As String
      Get
        Return "ValSegIncendio_vrec"
      End Get
    End Property

    Public ReadOnly Property DataVencSegIncendio_vrec() As String
      Get
        Return "DataVencSegIncendio_vrec"
      End Get
    End Property

    'MultaFracionada_Vrec
    Public ReadOnly Property MultaFracionada_Vrec() As String
      Get
        Return "MultaFracionada_Vrec"
      End Get
    End Property

    'AntecipaJurosLinear_vrec
    Public ReadOnly Property AntecipaJurosLinear_vrec() As String
      Get
        Return "AntecipaJurosLinear_vrec"
      End Get
    End Property

    'ValDescontoImposto_vrec
    Public ReadOnly Property ValDescontoImposto_vrec() As String
      Get
        Return "ValDescontoImposto_vrec"
      End Get
    End Property

    'PeriodoMesReajuste_vrec
    Public ReadOnly Property PeriodoMesReajuste_vrec() As String
      Get
        ' From here on, each column name has a same-named member in Parameters whose name is this
        ' string with "@" prepended. For example, "PeriodoMesReajuste_vrec" pairs with
        ' "@PeriodoMesReajuste_vrec".
        Return "PeriodoMesReajuste_vrec"
      End Get
    End Property

    'HistLanc_vrec
    Public ReadOnly Property HistLanc_vrec() As String
      Get
        Return "HistLanc_vrec"
      End Get
    End Property

    'HistLancRec_vrec
    Public ReadOnly Property HistLancRec_vrec() As String
      Get
        Return "HistLancRec_vrec"
      End Get
    End Property

    'HistLancJurosCorrecao_vrec
    Public ReadOnly Property HistLancJurosCorrecao_vrec() As String
      Get
        Return "HistLancJurosCorrecao_vrec"
      End Get
    End Property

    'ZerarCorrecaoNegativa_vrec
    Public ReadOnly Property ZerarCorrecaoNegativa_vrec() As String
      Get
        Return "ZerarCorrecaoNegativa_vrec"
      End Get
    End Property

    'JuroAtrasoMensal_vrec
    Public ReadOnly Property JuroAtrasoMensal_vrec() As String
      Get
        Return "JuroAtrasoMensal_vrec"
      End Get
    End Property

    'CorrecaoCrescente_VRec
    Public ReadOnly Property CorrecaoCrescente_VRec() As String
      Get
        ' CorrecaoCrescente_VRec keeps the "_VRec" casing here as well, matching the parameter
        ' "@CorrecaoCrescente_VRec" character for character.
        Return "CorrecaoCrescente_VRec"
      End Get
    End Property

    'SPEDPisCofins_vrec
    Public ReadOnly Property SPEDPisCofins_vrec() As String
      Get
        Return "SPEDPisCofins_vrec"
      End Get
    End Property

    'CorrecaoAtrasoPerson_vrec
    Public ReadOnly Property CorrecaoAtrasoPerson_vrec() As String
      Get
        Return "CorrecaoAtrasoPerson_vrec"
      End Get
    End Property

    'ContratoCEF_vrec
    Public ReadOnly Property ContratoCEF_vrec() As String
      Get
        Return "ContratoCEF_vrec"
      End Get
    End Property

    'Atividade_vrec
    Public ReadOnly Property Atividade_vrec() As String
      Get
        Return "Atividade_vrec"
      End Get
    End Property

    'ValProvisaoCurtoBaixa_vrec
    Public ReadOnly Property ValProvisaoCurtoBaixa_vrec() As String
      Get
        Return "ValProvisaoCurtoBaixa_vrec"
      End Get
    End Property

    'ValProvisaoLongoBaixa_vrec
    Public ReadOnly Property ValProvisaoLongoBaixa_vrec() As String
      Get
        Return "ValProvisaoLongoBaixa_vrec"
      End Get
    End Property

    'ValProvisaoCurtoCessao_vrec
    Public ReadOnly Property ValProvisaoCurtoCessao_vrec() As String
      Get
        Return "ValProvisaoCurtoCessao_vrec"
      End Get
    End Property

    'ValProvisaoLongoCessao_vrec
    Public ReadOnly Property ValProvisaoLongoCessao_vrec() As String
      Get
        Return "ValProvisaoLongoCessao_vrec"
      End Get
    End Property

    'CapProvisaoCurtoBaixa_vrec
    Public ReadOnly Property CapProvisaoCurtoBaixa_vrec() As String
      Get
        Return "CapProvisaoCurtoBaixa_vrec"
      End Get
    End Property

    'CapProvisaoLongoBaixa_vrec
    Public ReadOnly Property CapProvisaoLongoBaixa_vrec() As String
      Get
        Return "CapProvisaoLongoBaixa_vrec"
      End Get
    End Property

    'HistLancBaixaProvisao_vrec
    Public ReadOnly Property HistLancBaixaProvisao_vrec() As String
      Get
        Return "HistLancBaixaProvisao_vrec"
      End Get
    End Property

    'Validador_vrec
    Public ReadOnly Property Validador_vrec() As String
      Get
        ' Validador_vrec is the column whose parameter is declared with the wider 22, 14 pair.
        Return "Validador_vrec"
      End Get
    End Property

    'JurosAnual_vrec
    Public ReadOnly Property JurosAnual_vrec() As String
      Get
        Return "JurosAnual_vrec"
      End Get
    End Property

    'PeriodoMesJuros_vrec
    Public ReadOnly Property PeriodoMesJuros_vrec() As String
      Get
        Return "PeriodoMesJuros_vrec"
      End Get
    End Property

    'ValPrestServico_vrec
    Public ReadOnly Property ValPrestServico_vrec() As String
      Get
        Return "ValPrestServico_vrec"
      End Get
    End Property

    'AnteciparCorrecaoProxPer_vrec
    Public ReadOnly Property AnteciparCorrecaoProxPer_vrec() As String
      Get
        Return "AnteciparCorrecaoProxPer_vrec"
      End Get
    End Property

    'RET_vrec
    Public ReadOnly Property RET_vrec() As String
      Get
        ' RET_vrec and NumRet_vrec are distinct columns. The first pairs with a Bit parameter and
        ' the second with a SmallInt.
        Return "RET_vrec"
      End Get
    End Property

    'NumRet_vrec
    Public ReadOnly Property NumRet_vrec() As String
      Get
        Return "NumRet_vrec"
      End Get
    End Property

    'NumCsf_vrec
    Public ReadOnly Property NumCsf_vrec() As String
      Get
        Return "NumCsf_vrec"
      End Get
    End Property

    'UtilizarDescUltimaParc_vrec
    Public ReadOnly Property UtilizarDescUltimaParc_vrec() As String
      Get
        ' UtilizarDescUltimaParc_vrec closes the list. A new column should be added both here and
        ' in Parameters so the "@" pairing stays complete.
        Return "UtilizarDescUltimaParc_vrec"
      End Get
    End Property


  End Class
#End Region

End Class
