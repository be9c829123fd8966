' Carries one record's values, four of them marked as a composite key, in private backing fields
' behind overridable properties. Beyond storing and returning values, the only behaviour is
' handing out a column-names helper that is created lazily. An instance is filled either property
' by property after the parameterless constructor, or in one call through the full constructor,
' which writes every value through the properties. Many backing fields are Nullable while their
' properties and constructor parameters use the plain type. Such a field is empty only until
' something sets it, and reading its property while it is empty throws. The class attribute has
' the runtime generate a dual COM interface for the class.
Imports Talledex.UAU.DAL
''' <summary>
''' Classe de informações básicas
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaHistInfo
Inherits Talledex.UAU.DAL.Info

#Region "Variaveis"
''' <summary>
''' First of the four fields whose properties are marked as the composite key. All four are plain,
''' non-nullable types, so a new object reports 0 or Nothing for them until they are set.
''' </summary>
Private _Empresa_vhist As Int16
''' <summary>
''' The only String key part, so unlike the other three it can hold Nothing, which is its value
''' after the parameterless constructor.
''' </summary>
Private _Obra_vhist As String
Private _NumVend_vhist As Integer
''' <summary>
''' Last key part. With Empresa, Obra and NumVend it makes up the composite key named in the
''' property summaries.
''' </summary>
Private _Num_vhist As Integer
Private _UsrCad_vhist As String
''' <summary>
''' A plain DateTime, so an unset object reports DateTime.MinValue rather than an absent value.
''' </summary>
Private _DataCad_vhist As DateTime
''' <summary>
''' Byte holds only 0 to 255. The stored code is passed through unchecked by both the setter and the
''' constructor.
''' </summary>
Private _TipoMnt_vhist As Byte
''' <summary>
''' First field that is Nullable while its property is a plain Integer. It stays empty only after
''' the parameterless constructor, because every assignment through the property or the full
''' constructor gives it a value.
''' </summary>
Private _NumNovaVend_vhist As Nullable(Of Integer)
''' <summary>
''' Nullable Double. A real 0.0 and "never set" differ here at field level, but the property cannot
''' show the difference: it returns 0.0 for the first and throws for the second.
''' </summary>
Private _Juros_vhist As Nullable(Of Double)
Private _Multa_vhist As Nullable(Of Double)
''' <summary>
''' Not nullable, unlike its neighbours Juros and Multa, so its default is 0 and reading it never
''' throws.
''' </summary>
Private _CarenciaAtraso_vhist As Int16
Private _RetroagirIdx_vhist As Int16
''' <summary>
''' Nullable date exposed as Date. Assigning Nothing through the property stores Date.MinValue as a
''' real value, not an empty one.
''' </summary>
Private _DataBaseResiduo_vhist As Nullable(Of Date)
Private _JurContrato_vhist As Nullable(Of Byte)
Private _GerarResiduo_vhist As Nullable(Of Byte)
Private _ReajusteAnual_vhist As Nullable(Of Byte)
''' <summary>
''' Non-nullable Byte flag, defaulting to 0, sitting between nullable Byte fields. Which fields can
''' throw on read depends on this per-field declaration, not on the property type.
''' </summary>
Private _CorrecaoProRata_vhist As Byte
Private _CorrecaoAtr_vhist As Byte
Private _AniversarioContr_vhist As Byte
Private _PlanoIndexador_vhist As Nullable(Of Byte)
Private _CarenciaAtrasoCorrecao_vhist As Int16
Private _AntecipaCorrecao_vhist As Byte
Private _CobrarJurosRecPosChave_vhist As Byte
Private _DataMnt_vhist As DateTime
Private _ObraFiscal_vhist As String
''' <summary>
''' Boolean flags such as this default to False and never throw on read, unlike Nullable(Of Boolean)
''' fields further down.
''' </summary>
Private _MultaFracionada_vhist As Boolean
Private _AntecipaJurosLinear_vhist As Boolean
''' <summary>
''' Nullable Int16 behind an Int16 property. The property holds -32768 to 32767, the same range as
''' the field's value.
''' </summary>
Private _PeriodoMesReajuste_vhist As Nullable(Of Int16)
Private _Contrato_vhist As Nullable(Of Integer)
Private _Vendedor_vhist As Nullable(Of Integer)
Private _Cliente_vhist As Nullable(Of Integer)
Private _ValorTot_vhist As Nullable(Of Double)
Private _ValDesconto_vhist As Nullable(Of Double)
''' <summary>
''' String fields start as Nothing, not as an empty string, and both the setter and the constructor
''' store whatever they are given, including Nothing.
''' </summary>
Private _UsrCadVen_vhist As String
Private _UsrStatus_vhist As String
Private _IntExt_vhist As String
''' <summary>
''' Nullable date exposed as Date. It has the same empty-until-set rule as the other date fields of
''' this kind.
''' </summary>
Private _DataVen_vhist As Nullable(Of Date)
Private _StatusVen_vhist As Nullable(Of Byte)
Private _ValAcrescimo_vhist As Nullable(Of Double)
Private _Adiantamento_vhist As Nullable(Of Byte)
Private _StatusEscritura_vhist As String
Private _StatusCobranca_vhist As String
Private _ValCorretagem_vhist As Nullable(Of Double)
Private _ValLiberarCorretor_vhist As Nullable(Of Double)
Private _Anexos_vhist As Nullable(Of Byte)
Private _DataCessao_vhist As Nullable(Of Date)
''' <summary>
''' Nullable, like DataCessao above it. Both are empty after the parameterless constructor, and both
''' always get a value from the full constructor.
''' </summary>
Private _DataCancel_vhist As Nullable(Of Date)
Private _CodDvg_vhist As Nullable(Of Int16)
Private _NumFin_vhist As Nullable(Of Int16)
Private _CobrarTaxaBol_vhist As Byte
''' <summary>
''' Plain DateTime, unlike DataVen, so its unset value is DateTime.MinValue and reading it never
''' throws.
''' </summary>
Private _DataCadVen_vhist As DateTime
Private _AlmoxCentral_vhist As Byte
Private _TipoVenda_vhist As Byte
Private _DiaRepasse_vhist As Byte
''' <summary>
''' Non-nullable Double defaulting to 0.0. This group of provisao fields is therefore always
''' readable.
''' </summary>
Private _ValProvisaoCurto_vhist As Double
Private _ValProvisaoLongo_vhist As Double
Private _CapProvisaoCurto_vhist As String
Private _CapProvisaoLongo_vhist As String
''' <summary>
''' Start and end dates are separate Nullable fields with no check that one precedes the other.
''' </summary>
Private _DataIniContrato_vhist As Nullable(Of Date)
Private _DataFimContrato_vhist As Nullable(Of Date)
Private _TipoFianca_vhist As Byte
Private _Txt1Fianca_vhist As String
Private _Txt2Fianca_vhist As String
Private _Txt3Fianca_vhist As String
Private _DataFianca_vhist As Nullable(Of Date)
Private _ValFianca_vhist As Nullable(Of Double)
Private _NomeSegIncendio_vhist As String
Private _ApoliceSegIncendio_vhist As String
Private _ValSegIncendio_vhist As Nullable(Of Double)
''' <summary>
''' Nullable date. With ValSegIncendio it is one of the few nullable fields in the group, while
''' NomeSegIncendio and ApoliceSegIncendio are Strings.
''' </summary>
Private _DataVencSegIncendio_vhist As Nullable(Of Date)
Private _ValDescontoImposto_vhist As Double
Private _DataAprovacao_vhist As Nullable(Of Date)
Private _UsrAprovacao_vhist As String
Private _HistLanc_vhist As String
Private _HistLancRec_vhist As String
Private _HistLancJurosCorrecao_vhist As String
Private _ZerarCorrecaoNegativa_vhist As Boolean
Private _JuroAtrasoMensal_vhist As Boolean
Private _CorrecaoCrescente_vhist As Boolean
Private _SPEDPisCofins_vhist As Boolean
Private _CorrecaoAtrasoPerson_vhist As Boolean
Private _ContratoCEF_vhist As String
Private _Atividade_vhist As Byte
Private _ValProvisaoCurtoBaixa_vhist As Double
Private _ValProvisaoLongoBaixa_vhist As Double
Private _ValProvisaoCurtoCessao_vhist As Double
Private _ValProvisaoLongoCessao_vhist As Double
Private _CapProvisaoCurtoBaixa_vhist As String
Private _CapProvisaoLongoBaixa_vhist As String
Private _HistLancBaixaProvisao_vhist As String
''' <summary>
''' Non-nullable Double stored and returned as given. No code here derives or checks it.
''' </summary>
Private _Validador_vhist As Double
Private _JurosAnual_vhist As Byte
Private _PeriodoMesJuros_vhist As Int16
Private _ValPrestServico_vhist As Double
Private _AnteciparCorrecaoProxPer_vhist As Boolean
''' <summary>
''' First of three Nullable Doubles whose properties are plain Double, so an unset one throws on
''' read instead of returning 0.
''' </summary>
Private _ValDescontoReneg_vhist As Nullable(Of Double)
Private _ValAcrescimoReneg_vhist As Nullable(Of Double)
Private _ValRenegociado_vhist As Nullable(Of Double)
''' <summary>
''' Nullable(Of Boolean) behind a Boolean property. Reading it unset throws instead of returning
''' False, and once it is set through the property it can never be empty again.
''' </summary>
Private _PendenteValidarAlcada_vhist As Nullable(Of Boolean)
''' <summary>
''' Plain Boolean, unlike its nullable neighbours, so it reads False by default.
''' </summary>
Private _RET_vhist As Boolean
Private _NumRet_vhist As Nullable(Of Int16)
Private _NumCsf_vhist As Nullable(Of Integer)
Private _UtilizarDescUltimaParc_vhist As Nullable(Of Boolean)
''' <summary>
''' Last data field. Like the other nullable dates, the full constructor always fills it, with
''' Date.MinValue when the caller passes Nothing.
''' </summary>
Private _DataAssinaturaCessao_vhist As Nullable(Of Date)
''' <summary>
''' Cache for ColumnNames. It is Nothing after either constructor and is filled on the first
''' ColumnNames call. Being private, it can be reached only through that function.
''' </summary>
Private ctd As _VendaHist.VendaHistColumnNames
#End Region

#Region "Construtores"
''' <summary>
''' Construtor sem parametros (View ou Tabela sem PK)
''' </summary>
''' <remarks>
''' </remarks>
Public Sub New()
End Sub

''' <summary>
''' Construtor que contempla todos os campos
''' </summary>
''' <remarks>Não tem campo iddentity
''' </remarks>
Public Sub New(ByVal Empresa_vhist As Int16 _
        , ByVal Obra_vhist As String _
        , ByVal NumVend_vhist As Integer _
        , ByVal Num_vhist As Integer _
        , ByVal UsrCad_vhist As String _
        , ByVal DataCad_vhist As DateTime _
        , ByVal TipoMnt_vhist As Byte _
        , ByVal NumNovaVend_vhist As Integer _
        , ByVal Juros_vhist As Double _
        , ByVal Multa_vhist As Double _
        , ByVal CarenciaAtraso_vhist As Int16 _
        , ByVal RetroagirIdx_vhist As Int16 _
        , ByVal DataBaseResiduo_vhist As Date _
        , ByVal JurContrato_vhist As Byte _
        , ByVal GerarResiduo_vhist As Byte _
        , ByVal ReajusteAnual_vhist As Byte _
        , ByVal CorrecaoProRata_vhist As Byte _
        , ByVal CorrecaoAtr_vhist As Byte _
        , ByVal AniversarioContr_vhist As Byte _
        , ByVal PlanoIndexador_vhist As Byte _
        , ByVal CarenciaAtrasoCorrecao_vhist As Int16 _
        , ByVal AntecipaCorrecao_vhist As Byte _
        , ByVal CobrarJurosRecPosChave_vhist As Byte _
        , ByVal DataMnt_vhist As DateTime _
        , ByVal ObraFiscal_vhist As String _
        , ByVal MultaFracionada_vhist As Boolean _
        , ByVal AntecipaJurosLinear_vhist As Boolean _
        , ByVal PeriodoMesReajuste_vhist As Int16 _
        , ByVal Contrato_vhist As Integer _
        , ByVal Vendedor_vhist As Integer _
        , ByVal Cliente_vhist As Integer _
        , ByVal ValorTot_vhist As Double _
        , ByVal ValDesconto_vhist As Double _
        , ByVal UsrCadVen_vhist As String _
        , ByVal UsrStatus_vhist As String _
        , ByVal IntExt_vhist As String _
        , ByVal DataVen_vhist As Date _
        , ByVal StatusVen_vhist As Byte _
        , ByVal ValAcrescimo_vhist As Double _
        , ByVal Adiantamento_vhist As Byte _
        , ByVal StatusEscritura_vhist As String _
        , ByVal StatusCobranca_vhist As String _
        , ByVal ValCorretagem_vhist As Double _
        , ByVal ValLiberarCorretor_vhist As Double _
        , ByVal Anexos_vhist As Byte _
        , ByVal DataCessao_vhist As Date _
        , ByVal DataCancel_vhist As Date _
        , ByVal CodDvg_vhist As Int16 _
        , ByVal NumFin_vhist As Int16 _
        , ByVal CobrarTaxaBol_vhist As Byte _
        , ByVal DataCadVen_vhist As DateTime _
        , ByVal AlmoxCentral_vhist As Byte _
        , ByVal TipoVenda_vhist As Byte _
        , ByVal DiaRepasse_vhist As Byte _
        , ByVal ValProvisaoCurto_vhist As Double _
        , ByVal ValProvisaoLongo_vhist As Double _
        , ByVal CapProvisaoCurto_vhist As String _
        , ByVal CapProvisaoLongo_vhist As String _
        , ByVal DataIniContrato_vhist As Date _
        , ByVal DataFimContrato_vhist As Date _
        , ByVal TipoFianca_vhist As Byte _
        , ByVal Txt1Fianca_vhist As String _
        , ByVal Txt2Fianca_vhist As String _
        , ByVal Txt3Fianca_vhist As String _
        , ByVal DataFianca_vhist As Date _
        , ByVal ValFianca_vhist As Double _
        , ByVal NomeSegIncendio_vhist As String _
        , ByVal ApoliceSegIncendio_vhist As String _
        , ByVal ValSegIncendio_vhist As Double _
        , ByVal DataVencSegIncendio_vhist As Date _
        , ByVal ValDescontoImposto_vhist As Double _
        , ByVal DataAprovacao_vhist As Date _
        , ByVal UsrAprovacao_vhist As String _
        , ByVal HistLanc_vhist As String _
        , ByVal HistLancRec_vhist As String _
        , ByVal HistLancJurosCorrecao_vhist As String _
        , ByVal ZerarCorrecaoNegativa_vhist As Boolean _
        , ByVal JuroAtrasoMensal_vhist As Boolean _
        , ByVal CorrecaoCrescente_vhist As Boolean _
        , ByVal SPEDPisCofins_vhist As Boolean _
        , ByVal CorrecaoAtrasoPerson_vhist As Boolean _
        , ByVal ContratoCEF_vhist As String _
        , ByVal Atividade_vhist As Byte _
        , ByVal ValProvisaoCurtoBaixa_vhist As Double _
        , ByVal ValProvisaoLongoBaixa_vhist As Double _
        , ByVal ValProvisaoCurtoCessao_vhist As Double _
        , ByVal ValProvisaoLongoCessao_vhist As Double _
        , ByVal CapProvisaoCurtoBaixa_vhist As String _
        , ByVal CapProvisaoLongoBaixa_vhist As String _
        , ByVal HistLancBaixaProvisao_vhist As String _
        , ByVal Validador_vhist As Double _
        , ByVal JurosAnual_vhist As Byte _
        , ByVal PeriodoMesJuros_vhist As Int16 _
        , ByVal ValPrestServico_vhist As Double _
        , ByVal AnteciparCorrecaoProxPer_vhist As Boolean _
        , ByVal ValDescontoReneg_vhist As Double _
        , ByVal ValAcrescimoReneg_vhist As Double _
        , ByVal ValRenegociado_vhist As Double _
        , ByVal PendenteValidarAlcada_vhist As Boolean _
        , ByVal RET_vhist As Boolean _
        , ByVal NumRet_vhist As Int16 _
        , ByVal NumCsf_vhist As Integer _
        , ByVal UtilizarDescUltimaParc_vhist As Boolean _
        , ByVal DataAssinaturaCessao_vhist As Date)
    ' Each Me.Name here is the property, not the underscore field, so a subclass's overridden
    ' setter runs for every argument. That happens during base construction, before the subclass's
    ' own field initializers and constructor body.
    Me.Empresa_vhist=Empresa_vhist
    Me.Obra_vhist=Obra_vhist
    Me.NumVend_vhist=NumVend_vhist
    Me.Num_vhist=Num_vhist
    Me.UsrCad_vhist=UsrCad_vhist
    Me.DataCad_vhist=DataCad_vhist
    Me.TipoMnt_vhist=TipoMnt_vhist
    ' The parameter is a plain Integer, so this constructor always gives NumNovaVend a value. This
    ' constructor cannot leave any nullable field empty; a caller with no value ends up storing 0.
    Me.NumNovaVend_vhist=NumNovaVend_vhist
    ' Double parameters such as Juros and Multa are adjacent and share a type. Swapping positional
    ' arguments compiles and silently stores each value in the other field.
    Me.Juros_vhist=Juros_vhist
    Me.Multa_vhist=Multa_vhist
    Me.CarenciaAtraso_vhist=CarenciaAtraso_vhist
    Me.RetroagirIdx_vhist=RetroagirIdx_vhist
    ' A Date parameter passed Nothing arrives as Date.MinValue, and that is what the nullable
    ' field stores.
    Me.DataBaseResiduo_vhist=DataBaseResiduo_vhist
    Me.JurContrato_vhist=JurContrato_vhist
    Me.GerarResiduo_vhist=GerarResiduo_vhist
    Me.ReajusteAnual_vhist=ReajusteAnual_vhist
    Me.CorrecaoProRata_vhist=CorrecaoProRata_vhist
    Me.CorrecaoAtr_vhist=CorrecaoAtr_vhist
    Me.AniversarioContr_vhist=AniversarioContr_vhist
    ' PlanoIndexador is nullable in storage but received as Byte, so after this line it is never
    ' empty.
    Me.PlanoIndexador_vhist=PlanoIndexador_vhist
    Me.CarenciaAtrasoCorrecao_vhist=CarenciaAtrasoCorrecao_vhist
    Me.AntecipaCorrecao_vhist=AntecipaCorrecao_vhist
    Me.CobrarJurosRecPosChave_vhist=CobrarJurosRecPosChave_vhist
    Me.DataMnt_vhist=DataMnt_vhist
    Me.ObraFiscal_vhist=ObraFiscal_vhist
    Me.MultaFracionada_vhist=MultaFracionada_vhist
    Me.AntecipaJurosLinear_vhist=AntecipaJurosLinear_vhist
    Me.PeriodoMesReajuste_vhist=PeriodoMesReajuste_vhist
    ' Contrato, Vendedor and Cliente are three Integers in a row. Their argument order alone
    ' decides which field each value lands in.
    Me.Contrato_vhist=Contrato_vhist
    Me.Vendedor_vhist=Vendedor_vhist
    Me.Cliente_vhist=Cliente_vhist
    Me.ValorTot_vhist=ValorTot_vhist
    Me.ValDesconto_vhist=ValDesconto_vhist
    Me.UsrCadVen_vhist=UsrCadVen_vhist
    Me.UsrStatus_vhist=UsrStatus_vhist
    Me.IntExt_vhist=IntExt_vhist
    ' DataVen becomes a real value here even when the caller passes Nothing, because of the Date
    ' parameter type.
    Me.DataVen_vhist=DataVen_vhist
    Me.StatusVen_vhist=StatusVen_vhist
    Me.ValAcrescimo_vhist=ValAcrescimo_vhist
    Me.Adiantamento_vhist=Adiantamento_vhist
    Me.StatusEscritura_vhist=StatusEscritura_vhist
    Me.StatusCobranca_vhist=StatusCobranca_vhist
    Me.ValCorretagem_vhist=ValCorretagem_vhist
    Me.ValLiberarCorretor_vhist=ValLiberarCorretor_vhist
    Me.Anexos_vhist=Anexos_vhist
    Me.DataCessao_vhist=DataCessao_vhist
    Me.DataCancel_vhist=DataCancel_vhist
    Me.CodDvg_vhist=CodDvg_vhist
    Me.NumFin_vhist=NumFin_vhist
    Me.CobrarTaxaBol_vhist=CobrarTaxaBol_vhist
    Me.DataCadVen_vhist=DataCadVen_vhist
    Me.AlmoxCentral_vhist=AlmoxCentral_vhist
    Me.TipoVenda_vhist=TipoVenda_vhist
    Me.DiaRepasse_vhist=DiaRepasse_vhist
    ' Assignments follow field declaration order, which makes it easy to check the parameter list
    ' against the fields one by one.
    Me.ValProvisaoCurto_vhist=ValProvisaoCurto_vhist
    Me.ValProvisaoLongo_vhist=ValProvisaoLongo_vhist
    Me.CapProvisaoCurto_vhist=CapProvisaoCurto_vhist
    Me.CapProvisaoLongo_vhist=CapProvisaoLongo_vhist
    Me.DataIniContrato_vhist=DataIniContrato_vhist
    Me.DataFimContrato_vhist=DataFimContrato_vhist
    Me.TipoFianca_vhist=TipoFianca_vhist
    Me.Txt1Fianca_vhist=Txt1Fianca_vhist
    Me.Txt2Fianca_vhist=Txt2Fianca_vhist
    Me.Txt3Fianca_vhist=Txt3Fianca_vhist
    Me.DataFianca_vhist=DataFianca_vhist
    Me.ValFianca_vhist=ValFianca_vhist
    Me.NomeSegIncendio_vhist=NomeSegIncendio_vhist
    Me.ApoliceSegIncendio_vhist=ApoliceSegIncendio_vhist
    Me.ValSegIncendio_vhist=ValSegIncendio_vhist
    Me.DataVencSegIncendio_vhist=DataVencSegIncendio_vhist
    Me.ValDescontoImposto_vhist=ValDescontoImposto_vhist
    ' DataAprovacao is assigned in the same pass as UsrAprovacao, with no check that the two are
    ' set together.
    Me.DataAprovacao_vhist=DataAprovacao_vhist
    Me.UsrAprovacao_vhist=UsrAprovacao_vhist
    Me.HistLanc_vhist=HistLanc_vhist
    Me.HistLancRec_vhist=HistLancRec_vhist
    Me.HistLancJurosCorrecao_vhist=HistLancJurosCorrecao_vhist
    Me.ZerarCorrecaoNegativa_vhist=ZerarCorrecaoNegativa_vhist
    Me.JuroAtrasoMensal_vhist=JuroAtrasoMensal_vhist
    Me.CorrecaoCrescente_vhist=CorrecaoCrescente_vhist
    Me.SPEDPisCofins_vhist=SPEDPisCofins_vhist
    Me.CorrecaoAtrasoPerson_vhist=CorrecaoAtrasoPerson_vhist
    Me.ContratoCEF_vhist=ContratoCEF_vhist
    Me.Atividade_vhist=Atividade_vhist
    Me.ValProvisaoCurtoBaixa_vhist=ValProvisaoCurtoBaixa_vhist
    Me.ValProvisaoLongoBaixa_vhist=ValProvisaoLongoBaixa_vhist
    Me.ValProvisaoCurtoCessao_vhist=ValProvisaoCurtoCessao_vhist
    Me.ValProvisaoLongoCessao_vhist=ValProvisaoLongoCessao_vhist
    Me.CapProvisaoCurtoBaixa_vhist=CapProvisaoCurtoBaixa_vhist
    Me.CapProvisaoLongoBaixa_vhist=CapProvisaoLongoBaixa_vhist
    Me.HistLancBaixaProvisao_vhist=HistLancBaixaProvisao_vhist
    Me.Validador_vhist=Validador_vhist
    Me.JurosAnual_vhist=JurosAnual_vhist
    Me.PeriodoMesJuros_vhist=PeriodoMesJuros_vhist
    Me.ValPrestServico_vhist=ValPrestServico_vhist
    Me.AnteciparCorrecaoProxPer_vhist=AnteciparCorrecaoProxPer_vhist
    Me.ValDescontoReneg_vhist=ValDescontoReneg_vhist
    Me.ValAcrescimoReneg_vhist=ValAcrescimoReneg_vhist
    Me.ValRenegociado_vhist=ValRenegociado_vhist
    ' A False argument is stored as a real False. After this constructor, reading
    ' PendenteValidarAlcada_vhist cannot throw.
    Me.PendenteValidarAlcada_vhist=PendenteValidarAlcada_vhist
    Me.RET_vhist=RET_vhist
    Me.NumRet_vhist=NumRet_vhist
    Me.NumCsf_vhist=NumCsf_vhist
    Me.UtilizarDescUltimaParc_vhist=UtilizarDescUltimaParc_vhist
    ' With the setters shown, the assignment order does not matter. An overriding setter that
    ' reads another property, though, sees values assigned above it and defaults for those
    ' assigned below.
    Me.DataAssinaturaCessao_vhist=DataAssinaturaCessao_vhist
End Sub

#End Region

#Region "Propriedades Públicas"
''' <summary>Chave composta</summary>
Public Overridable Property Empresa_vhist As Int16
    Get
        ' Returns the stored key part. It is 0 on an object built with the parameterless
        ' constructor.
        Return Me._Empresa_vhist
    End Get
    Set
        Me._Empresa_vhist=Value
    End Set
End Property
''' <summary>Chave composta</summary>
Public Overridable Property Obra_vhist As String
    Get
        ' May return Nothing when the key part was never set.
        Return Me._Obra_vhist
    End Get
    Set
        Me._Obra_vhist=Value
    End Set
End Property
''' <summary>Chave composta</summary>
Public Overridable Property NumVend_vhist As Integer
    Get
        Return Me._NumVend_vhist
    End Get
    Set
        Me._NumVend_vhist=Value
    End Set
End Property
''' <summary>Chave composta</summary>
Public Overridable Property Num_vhist As Integer
    Get
        Return Me._Num_vhist
    End Get
    Set
        Me._Num_vhist=Value
    End Set
End Property
Public Overridable Property UsrCad_vhist As String
    Get
        Return Me._UsrCad_vhist
    End Get
    Set
        Me._UsrCad_vhist=Value
    End Set
End Property
Public Overridable Property DataCad_vhist As DateTime
    Get
        Return Me._DataCad_vhist
    End Get
    Set
        Me._DataCad_vhist=Value
    End Set
End Property
Public Overridable Property TipoMnt_vhist As Byte
    Get
        ' Returns the stored Byte code unchanged. The class defines no set of allowed codes.
        Return Me._TipoMnt_vhist
    End Get
    Set
        Me._TipoMnt_vhist=Value
    End Set
End Property
Public Overridable Property NumNovaVend_vhist As Integer
    Get
        ' Converts the Nullable field to Integer. If the field is still empty, the conversion
        ' raises InvalidOperationException instead of returning 0.
        Return Me._NumNovaVend_vhist
    End Get
    Set
        ' Value is wrapped into the Nullable field, so after any set it has a value. Setting the
        ' property to Nothing stores 0, not an empty field.
        Me._NumNovaVend_vhist=Value
    End Set
End Property
Public Overridable Property Juros_vhist As Double
    Get
        ' Throws when Juros was never set. If 2.5 was stored, 2.5 comes back unchanged.
        Return Me._Juros_vhist
    End Get
    Set
        Me._Juros_vhist=Value
    End Set
End Property
Public Overridable Property Multa_vhist As Double
    Get
        Return Me._Multa_vhist
    End Get
    Set
        Me._Multa_vhist=Value
    End Set
End Property
Public Overridable Property CarenciaAtraso_vhist As Int16
    Get
        Return Me._CarenciaAtraso_vhist
    End Get
    Set
        Me._CarenciaAtraso_vhist=Value
    End Set
End Property
Public Overridable Property RetroagirIdx_vhist As Int16
    Get
        Return Me._RetroagirIdx_vhist
    End Get
    Set
        Me._RetroagirIdx_vhist=Value
    End Set
End Property
Public Overridable Property DataBaseResiduo_vhist As Date
    Get
        ' Converting an empty Nullable(Of Date) throws; it does not fall back to Date.MinValue.
        Return Me._DataBaseResiduo_vhist
    End Get
    Set
        Me._DataBaseResiduo_vhist=Value
    End Set
End Property
Public Overridable Property JurContrato_vhist As Byte
    Get
        ' Same empty-field rule as the other nullable Byte fields: the conversion to Byte throws
        ' if nothing was ever set.
        Return Me._JurContrato_vhist
    End Get
    Set
        Me._JurContrato_vhist=Value
    End Set
End Property
Public Overridable Property GerarResiduo_vhist As Byte
    Get
        Return Me._GerarResiduo_vhist
    End Get
    Set
        Me._GerarResiduo_vhist=Value
    End Set
End Property
Public Overridable Property ReajusteAnual_vhist As Byte
    Get
        Return Me._ReajusteAnual_vhist
    End Get
    Set
        Me._ReajusteAnual_vhist=Value
    End Set
End Property
Public Overridable Property CorrecaoProRata_vhist As Byte
    Get
        Return Me._CorrecaoProRata_vhist
    End Get
    Set
        Me._CorrecaoProRata_vhist=Value
    End Set
End Property
Public Overridable Property CorrecaoAtr_vhist As Byte
    Get
        Return Me._CorrecaoAtr_vhist
    End Get
    Set
        Me._CorrecaoAtr_vhist=Value
    End Set
End Property
Public Overridable Property AniversarioContr_vhist As Byte
    Get
        Return Me._AniversarioContr_vhist
    End Get
    Set
        Me._AniversarioContr_vhist=Value
    End Set
End Property
Public Overridable Property PlanoIndexador_vhist As Byte
    Get
        ' Reading after the parameterless constructor throws. Reading after the full constructor
        ' returns whatever Byte was passed, 0 included.
        Return Me._PlanoIndexador_vhist
    End Get
    Set
        Me._PlanoIndexador_vhist=Value
    End Set
End Property
Public Overridable Property CarenciaAtrasoCorrecao_vhist As Int16
    Get
        Return Me._CarenciaAtrasoCorrecao_vhist
    End Get
    Set
        Me._CarenciaAtrasoCorrecao_vhist=Value
    End Set
End Property
Public Overridable Property AntecipaCorrecao_vhist As Byte
    Get
        Return Me._AntecipaCorrecao_vhist
    End Get
    Set
        Me._AntecipaCorrecao_vhist=Value
    End Set
End Property
Public Overridable Property CobrarJurosRecPosChave_vhist As Byte
    Get
        Return Me._CobrarJurosRecPosChave_vhist
    End Get
    Set
        Me._CobrarJurosRecPosChave_vhist=Value
    End Set
End Property
Public Overridable Property DataMnt_vhist As DateTime
    Get
        Return Me._DataMnt_vhist
    End Get
    Set
        Me._DataMnt_vhist=Value
    End Set
End Property
Public Overridable Property ObraFiscal_vhist As String
    Get
        Return Me._ObraFiscal_vhist
    End Get
    Set
        Me._ObraFiscal_vhist=Value
    End Set
End Property
Public Overridable Property MultaFracionada_vhist As Boolean
    Get
        Return Me._MultaFracionada_vhist
    End Get
    Set
        Me._MultaFracionada_vhist=Value
    End Set
End Property
Public Overridable Property AntecipaJurosLinear_vhist As Boolean
    Get
        Return Me._AntecipaJurosLinear_vhist
    End Get
    Set
        Me._AntecipaJurosLinear_vhist=Value
    End Set
End Property
Public Overridable Property PeriodoMesReajuste_vhist As Int16
    Get
        ' Returns Int16 from the nullable field and throws when it is empty.
        Return Me._PeriodoMesReajuste_vhist
    End Get
    Set
        Me._PeriodoMesReajuste_vhist=Value
    End Set
End Property
Public Overridable Property Contrato_vhist As Integer
    Get
        ' Throws until Contrato is set. Setting it to 0 makes the read return 0 from then on.
        Return Me._Contrato_vhist
    End Get
    Set
        Me._Contrato_vhist=Value
    End Set
End Property
Public Overridable Property Vendedor_vhist As Integer
    Get
        Return Me._Vendedor_vhist
    End Get
    Set
        Me._Vendedor_vhist=Value
    End Set
End Property
Public Overridable Property Cliente_vhist As Integer
    Get
        Return Me._Cliente_vhist
    End Get
    Set
        Me._Cliente_vhist=Value
    End Set
End Property
Public Overridable Property ValorTot_vhist As Double
    Get
        ' Throws while empty. If 1000.0 was stored, 1000.0 comes back; no total is computed from
        ' other fields.
        Return Me._ValorTot_vhist
    End Get
    Set
        Me._ValorTot_vhist=Value
    End Set
End Property
Public Overridable Property ValDesconto_vhist As Double
    Get
        ' Returned independently of ValorTot_vhist. Nothing in this class subtracts or applies the
        ' discount.
        Return Me._ValDesconto_vhist
    End Get
    Set
        Me._ValDesconto_vhist=Value
    End Set
End Property
Public Overridable Property UsrCadVen_vhist As String
    Get
        Return Me._UsrCadVen_vhist
    End Get
    Set
        Me._UsrCadVen_vhist=Value
    End Set
End Property
Public Overridable Property UsrStatus_vhist As String
    Get
        Return Me._UsrStatus_vhist
    End Get
    Set
        Me._UsrStatus_vhist=Value
    End Set
End Property
Public Overridable Property IntExt_vhist As String
    Get
        Return Me._IntExt_vhist
    End Get
    Set
        Me._IntExt_vhist=Value
    End Set
End Property
Public Overridable Property DataVen_vhist As Date
    Get
        ' Same empty-field behaviour as the other nullable date getters.
        Return Me._DataVen_vhist
    End Get
    Set
        Me._DataVen_vhist=Value
    End Set
End Property
Public Overridable Property StatusVen_vhist As Byte
    Get
        Return Me._StatusVen_vhist
    End Get
    Set
        Me._StatusVen_vhist=Value
    End Set
End Property
Public Overridable Property ValAcrescimo_vhist As Double
    Get
        Return Me._ValAcrescimo_vhist
    End Get
    Set
        Me._ValAcrescimo_vhist=Value
    End Set
End Property
Public Overridable Property Adiantamento_vhist As Byte
    Get
        Return Me._Adiantamento_vhist
    End Get
    Set
        Me._Adiantamento_vhist=Value
    End Set
End Property
Public Overridable Property StatusEscritura_vhist As String
    Get
        Return Me._StatusEscritura_vhist
    End Get
    Set
        Me._StatusEscritura_vhist=Value
    End Set
End Property
Public Overridable Property StatusCobranca_vhist As String
    Get
        Return Me._StatusCobranca_vhist
    End Get
    Set
        Me._StatusCobranca_vhist=Value
    End Set
End Property
Public Overridable Property ValCorretagem_vhist As Double
    Get
        Return Me._ValCorretagem_vhist
    End Get
    Set
        Me._ValCorretagem_vhist=Value
    End Set
End Property
Public Overridable Property ValLiberarCorretor_vhist As Double
    Get
        Return Me._ValLiberarCorretor_vhist
    End Get
    Set
        Me._ValLiberarCorretor_vhist=Value
    End Set
End Property
Public Overridable Property Anexos_vhist As Byte
    Get
        Return Me._Anexos_vhist
    End Get
    Set
        Me._Anexos_vhist=Value
    End Set
End Property
Public Overridable Property DataCessao_vhist As Date
    Get
        ' Throws when DataCessao was never set, even though DataCancel or other dates may hold
        ' values.
        Return Me._DataCessao_vhist
    End Get
    Set
        Me._DataCessao_vhist=Value
    End Set
End Property
Public Overridable Property DataCancel_vhist As Date
    Get
        ' Reading an unset DataCancel throws. Callers that need to test for absence have no
        ' HasValue check available through this property.
        Return Me._DataCancel_vhist
    End Get
    Set
        Me._DataCancel_vhist=Value
    End Set
End Property
Public Overridable Property CodDvg_vhist As Int16
    Get
        ' The Int16 conversion throws on an empty field, like NumFin_vhist just below.
        Return Me._CodDvg_vhist
    End Get
    Set
        Me._CodDvg_vhist=Value
    End Set
End Property
Public Overridable Property NumFin_vhist As Int16
    Get
        Return Me._NumFin_vhist
    End Get
    Set
        Me._NumFin_vhist=Value
    End Set
End Property
Public Overridable Property CobrarTaxaBol_vhist As Byte
    Get
        Return Me._CobrarTaxaBol_vhist
    End Get
    Set
        Me._CobrarTaxaBol_vhist=Value
    End Set
End Property
Public Overridable Property DataCadVen_vhist As DateTime
    Get
        Return Me._DataCadVen_vhist
    End Get
    Set
        Me._DataCadVen_vhist=Value
    End Set
End Property
Public Overridable Property AlmoxCentral_vhist As Byte
    Get
        Return Me._AlmoxCentral_vhist
    End Get
    Set
        Me._AlmoxCentral_vhist=Value
    End Set
End Property
Public Overridable Property TipoVenda_vhist As Byte
    Get
        Return Me._TipoVenda_vhist
    End Get
    Set
        Me._TipoVenda_vhist=Value
    End Set
End Property
Public Overridable Property DiaRepasse_vhist As Byte
    Get
        Return Me._DiaRepasse_vhist
    End Get
    Set
        Me._DiaRepasse_vhist=Value
    End Set
End Property
Public Overridable Property ValProvisaoCurto_vhist As Double
    Get
        Return Me._ValProvisaoCurto_vhist
    End Get
    Set
        Me._ValProvisaoCurto_vhist=Value
    End Set
End Property
Public Overridable Property ValProvisaoLongo_vhist As Double
    Get
        Return Me._ValProvisaoLongo_vhist
    End Get
    Set
        Me._ValProvisaoLongo_vhist=Value
    End Set
End Property
Public Overridable Property CapProvisaoCurto_vhist As String
    Get
        Return Me._CapProvisaoCurto_vhist
    End Get
    Set
        Me._CapProvisaoCurto_vhist=Value
    End Set
End Property
Public Overridable Property CapProvisaoLongo_vhist As String
    Get
        Return Me._CapProvisaoLongo_vhist
    End Get
    Set
        Me._CapProvisaoLongo_vhist=Value
    End Set
End Property
Public Overridable Property DataIniContrato_vhist As Date
    Get
        ' Returns the start date with no comparison against DataFimContrato_vhist.
        Return Me._DataIniContrato_vhist
    End Get
    Set
        Me._DataIniContrato_vhist=Value
    End Set
End Property
Public Overridable Property DataFimContrato_vhist As Date
    Get
        ' The end date is read independently and throws when empty.
        Return Me._DataFimContrato_vhist
    End Get
    Set
        Me._DataFimContrato_vhist=Value
    End Set
End Property
Public Overridable Property TipoFianca_vhist As Byte
    Get
        Return Me._TipoFianca_vhist
    End Get
    Set
        Me._TipoFianca_vhist=Value
    End Set
End Property
Public Overridable Property Txt1Fianca_vhist As String
    Get
        Return Me._Txt1Fianca_vhist
    End Get
    Set
        Me._Txt1Fianca_vhist=Value
    End Set
End Property
Public Overridable Property Txt2Fianca_vhist As String
    Get
        Return Me._Txt2Fianca_vhist
    End Get
    Set
        Me._Txt2Fianca_vhist=Value
    End Set
End Property
Public Overridable Property Txt3Fianca_vhist As String
    Get
        Return Me._Txt3Fianca_vhist
    End Get
    Set
        Me._Txt3Fianca_vhist=Value
    End Set
End Property
Public Overridable Property DataFianca_vhist As Date
    Get
        Return Me._DataFianca_vhist
    End Get
    Set
        Me._DataFianca_vhist=Value
    End Set
End Property
Public Overridable Property ValFianca_vhist As Double
    Get
        ' Throws while empty. Any stored Double, negative values included, is returned unchanged.
        Return Me._ValFianca_vhist
    End Get
    Set
        Me._ValFianca_vhist=Value
    End Set
End Property
Public Overridable Property NomeSegIncendio_vhist As String
    Get
        Return Me._NomeSegIncendio_vhist
    End Get
    Set
        Me._NomeSegIncendio_vhist=Value
    End Set
End Property
Public Overridable Property ApoliceSegIncendio_vhist As String
    Get
        Return Me._ApoliceSegIncendio_vhist
    End Get
    Set
        Me._ApoliceSegIncendio_vhist=Value
    End Set
End Property
Public Overridable Property ValSegIncendio_vhist As Double
    Get
        Return Me._ValSegIncendio_vhist
    End Get
    Set
        Me._ValSegIncendio_vhist=Value
    End Set
End Property
Public Overridable Property DataVencSegIncendio_vhist As Date
    Get
        Return Me._DataVencSegIncendio_vhist
    End Get
    Set
        Me._DataVencSegIncendio_vhist=Value
    End Set
End Property
Public Overridable Property ValDescontoImposto_vhist As Double
    Get
        Return Me._ValDescontoImposto_vhist
    End Get
    Set
        Me._ValDescontoImposto_vhist=Value
    End Set
End Property
Public Overridable Property DataAprovacao_vhist As Date
    Get
        ' Throws when no approval date was ever set, whatever UsrAprovacao_vhist holds.
        Return Me._DataAprovacao_vhist
    End Get
    Set
        Me._DataAprovacao_vhist=Value
    End Set
End Property
Public Overridable Property UsrAprovacao_vhist As String
    Get
        ' String getter, so it returns Nothing rather than throwing when unset.
        Return Me._UsrAprovacao_vhist
    End Get
    Set
        Me._UsrAprovacao_vhist=Value
    End Set
End Property
Public Overridable Property HistLanc_vhist As String
    Get
        Return Me._HistLanc_vhist
    End Get
    Set
        Me._HistLanc_vhist=Value
    End Set
End Property
Public Overridable Property HistLancRec_vhist As String
    Get
        Return Me._HistLancRec_vhist
    End Get
    Set
        Me._HistLancRec_vhist=Value
    End Set
End Property
Public Overridable Property HistLancJurosCorrecao_vhist As String
    Get
        Return Me._HistLancJurosCorrecao_vhist
    End Get
    Set
        Me._HistLancJurosCorrecao_vhist=Value
    End Set
End Property
Public Overridable Property ZerarCorrecaoNegativa_vhist As Boolean
    Get
        Return Me._ZerarCorrecaoNegativa_vhist
    End Get
    Set
        Me._ZerarCorrecaoNegativa_vhist=Value
    End Set
End Property
Public Overridable Property JuroAtrasoMensal_vhist As Boolean
    Get
        Return Me._JuroAtrasoMensal_vhist
    End Get
    Set
        Me._JuroAtrasoMensal_vhist=Value
    End Set
End Property
Public Overridable Property CorrecaoCrescente_vhist As Boolean
    Get
        Return Me._CorrecaoCrescente_vhist
    End Get
    Set
        Me._CorrecaoCrescente_vhist=Value
    End Set
End Property
Public Overridable Property SPEDPisCofins_vhist As Boolean
    Get
        Return Me._SPEDPisCofins_vhist
    End Get
    Set
        Me._SPEDPisCofins_vhist=Value
    End Set
End Property
Public Overridable Property CorrecaoAtrasoPerson_vhist As Boolean
    Get
        Return Me._CorrecaoAtrasoPerson_vhist
    End Get
    Set
        Me._CorrecaoAtrasoPerson_vhist=Value
    End Set
End Property
Public Overridable Property ContratoCEF_vhist As String
    Get
        Return Me._ContratoCEF_vhist
    End Get
    Set
        Me._ContratoCEF_vhist=Value
    End Set
End Property
Public Overridable Property Atividade_vhist As Byte
    Get
        Return Me._Atividade_vhist
    End Get
    Set
        Me._Atividade_vhist=Value
    End Set
End Property
Public Overridable Property ValProvisaoCurtoBaixa_vhist As Double
    Get
        Return Me._ValProvisaoCurtoBaixa_vhist
    End Get
    Set
        Me._ValProvisaoCurtoBaixa_vhist=Value
    End Set
End Property
Public Overridable Property ValProvisaoLongoBaixa_vhist As Double
    Get
        Return Me._ValProvisaoLongoBaixa_vhist
    End Get
    Set
        Me._ValProvisaoLongoBaixa_vhist=Value
    End Set
End Property
Public Overridable Property ValProvisaoCurtoCessao_vhist As Double
    Get
        Return Me._ValProvisaoCurtoCessao_vhist
    End Get
    Set
        Me._ValProvisaoCurtoCessao_vhist=Value
    End Set
End Property
Public Overridable Property ValProvisaoLongoCessao_vhist As Double
    Get
        Return Me._ValProvisaoLongoCessao_vhist
    End Get
    Set
        Me._ValProvisaoLongoCessao_vhist=Value
    End Set
End Property
Public Overridable Property CapProvisaoCurtoBaixa_vhist As String
    Get
        Return Me._CapProvisaoCurtoBaixa_vhist
    End Get
    Set
        Me._CapProvisaoCurtoBaixa_vhist=Value
    End Set
End Property
Public Overridable Property CapProvisaoLongoBaixa_vhist As String
    Get
        Return Me._CapProvisaoLongoBaixa_vhist
    End Get
    Set
        Me._CapProvisaoLongoBaixa_vhist=Value
    End Set
End Property
Public Overridable Property HistLancBaixaProvisao_vhist As String
    Get
        Return Me._HistLancBaixaProvisao_vhist
    End Get
    Set
        Me._HistLancBaixaProvisao_vhist=Value
    End Set
End Property
Public Overridable Property Validador_vhist As Double
    Get
        ' Plain Double, so reading it never throws; it returns 0.0 when unset.
        Return Me._Validador_vhist
    End Get
    Set
        Me._Validador_vhist=Value
    End Set
End Property
Public Overridable Property JurosAnual_vhist As Byte
    Get
        Return Me._JurosAnual_vhist
    End Get
    Set
        Me._JurosAnual_vhist=Value
    End Set
End Property
Public Overridable Property PeriodoMesJuros_vhist As Int16
    Get
        Return Me._PeriodoMesJuros_vhist
    End Get
    Set
        Me._PeriodoMesJuros_vhist=Value
    End Set
End Property
Public Overridable Property ValPrestServico_vhist As Double
    Get
        Return Me._ValPrestServico_vhist
    End Get
    Set
        Me._ValPrestServico_vhist=Value
    End Set
End Property
Public Overridable Property AnteciparCorrecaoProxPer_vhist As Boolean
    Get
        Return Me._AnteciparCorrecaoProxPer_vhist
    End Get
    Set
        Me._AnteciparCorrecaoProxPer_vhist=Value
    End Set
End Property
Public Overridable Property ValDescontoReneg_vhist As Double
    Get
        ' Throws when the field is empty, unlike ValDescontoImposto_vhist, whose backing field is
        ' a plain Double.
        Return Me._ValDescontoReneg_vhist
    End Get
    Set
        Me._ValDescontoReneg_vhist=Value
    End Set
End Property
Public Overridable Property ValAcrescimoReneg_vhist As Double
    Get
        Return Me._ValAcrescimoReneg_vhist
    End Get
    Set
        Me._ValAcrescimoReneg_vhist=Value
    End Set
End Property
Public Overridable Property ValRenegociado_vhist As Double
    Get
        ' Returned as stored. No relation to ValDescontoReneg_vhist or ValAcrescimoReneg_vhist is
        ' enforced here.
        Return Me._ValRenegociado_vhist
    End Get
    Set
        Me._ValRenegociado_vhist=Value
    End Set
End Property
Public Overridable Property PendenteValidarAlcada_vhist As Boolean
    Get
        ' The conversion to Boolean throws on an empty field, so False is not a safe default to
        ' assume here.
        Return Me._PendenteValidarAlcada_vhist
    End Get
    Set
        Me._PendenteValidarAlcada_vhist=Value
    End Set
End Property
Public Overridable Property RET_vhist As Boolean
    Get
        Return Me._RET_vhist
    End Get
    Set
        Me._RET_vhist=Value
    End Set
End Property
Public Overridable Property NumRet_vhist As Int16
    Get
        ' Throws until NumRet_vhist is set, even when RET_vhist is already True.
        Return Me._NumRet_vhist
    End Get
    Set
        Me._NumRet_vhist=Value
    End Set
End Property
Public Overridable Property NumCsf_vhist As Integer
    Get
        ' Integer conversion of a nullable field. It throws when empty and returns the stored
        ' number otherwise.
        Return Me._NumCsf_vhist
    End Get
    Set
        Me._NumCsf_vhist=Value
    End Set
End Property
Public Overridable Property UtilizarDescUltimaParc_vhist As Boolean
    Get
        ' Throws while empty. Once set, the property returns the stored True or False.
        Return Me._UtilizarDescUltimaParc_vhist
    End Get
    Set
        Me._UtilizarDescUltimaParc_vhist=Value
    End Set
End Property
Public Overridable Property DataAssinaturaCessao_vhist As Date
    Get
        ' Last nullable getter, with the same rule: it throws on an empty field.
        Return Me._DataAssinaturaCessao_vhist
    End Get
    Set
        Me._DataAssinaturaCessao_vhist=Value
    End Set
End Property
''' <summary>
''' Construtor do objeto "ColumnNames" com a finalidade de encapsular os campos da tabela
''' </summary>
''' <remarks>Retorna partial class implementado na DAL</remarks>
Public Function ColumnNames As _VendaHist.VendaHistColumnNames
    ' Creates the helper only on the first call. Later calls skip this branch because ctd is no
    ' longer Nothing.
    If Me.ctd Is Nothing Then
        Me.ctd=New _VendaHist.VendaHistColumnNames
    End If
    ' Every call on the same object returns the same instance, so any state held by the helper is
    ' shared by all callers of this object.
    Return Me.ctd
End Function

#End Region

End Class
