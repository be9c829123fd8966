' Four classes carry plain values for one main record type and three companion record types, each
' deriving from Info and exposed to COM through a generated dual class interface. Each class can
' be built empty and filled property by property, or filled in one step by a constructor whose
' parameters follow the property order. Every property is a plain get/set over a private field
' with no validation, so range and consistency rules belong to the code that reads or writes these
' objects. Each class also lazily builds and caches its own column-name helper, one per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes the runtime generate a class interface with both IDispatch and vtable entries for
''' the public members, so COM clients can bind early or late; that interface follows member order,
''' so adding, removing or reordering public members changes the layout early-bound clients were
''' built against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ModeloVendaInfo
    Inherits Info

#Region "Construtores"

''' <summary>
''' Lets COM clients create the object; it leaves numbers at 0, Booleans False, strings Nothing,
''' DateTime fields at DateTime.MinValue and the Nullable-backed fields empty, so those getters
''' cannot be read until set.
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' None of the 51 parameters is Optional, so callers pass every one, positionally in property order
''' or by name; neighbours often share a type (Multa_Mven and Juros_Mven are both Double, many
''' options are Byte), so swapping two positional arguments compiles and goes undetected here.
''' </summary>
Public Sub New(Num_Mven As Int32, Descricao_Mven As String, GerarResiduo_MVen As [Byte], ReajusteAnual_Mven As [Byte], CorrecaoAtr_Mven As [Byte], RetroagirIdx_Mven As Int16, JurContrato_Mven As [Byte], CorrecaoProRata_Mven As [Byte], Adiantamento_Mven As [Byte], Multa_Mven As Double, Juros_Mven As Double, CarenciaAtraso_Mven As Int16, PlanoIndexador_Mven As [Byte], UsrCad_Mven As String, DataCad_Mven As DateTime, Atinat_Mven As [Byte], AniversarioContr_Mven As [Byte], CobrarTaxaBol_Mven As [Byte], CapProvisaoCurto_Mven As String, _
CapProvisaoLongo_Mven As String, CarenciaAtrasoCorrecao_Mven As Int16, AntecipaCorrecao_Mven As [Byte], CobrarJurosRecPosChave_Mven As [Byte], MultaFracionada_Mven As Boolean, AntecipaJurosLinear_mven As Boolean, PeriodoMesReajuste_Mven As Int16, ZerarCorrecaoNegativa_Mven As Boolean, JuroAtrasoMensal_mven As Boolean, CorrecaoCrescente_Mven As Boolean, CorrecaoAtrasoPerson_mven As Boolean, DiaRepasse_Mven As [Byte], Anexos_mven As [Byte], PendAprov_mven As Boolean, JurosAnual_Mven As [Byte], PeriodoMesJuros_Mven As Int16, BuscaDtContrDataBaseResiduo_mven As [Byte], DataBaseResiduo_mven As DateTime, QtdDifMesesDataBaseResiduo_mven As Int32, AnteciparCorrecaoProxPer_Mven As Boolean, HistLancVenda_mven As String, HistLancRecebidas_mven As String, _
HistLancProvJurosCorre_mven As String, HistLancImposto_mven As String, CobrarHonorario_Mven As Boolean, PercentHonorario_Mven As Double, TipoContrato_Mven As [Byte], MetodoAmortizacao_Mven As [Byte], IndicePrecoPreObra_Mven As [Byte], IndicePrecoPosObra_Mven As [Byte], JurosAnualPercent_Mven As Double, AplicacaoJuros_Mven As [Byte])
' Each parameter shadows the property of the same name, so Me. is what routes the value to the
' property; without it the line would assign the parameter to itself and leave the field at its
' default. The assignment runs the Overridable setter, so a subclass override executes before the
' subclass's own constructor body.
Me.Num_Mven = Num_Mven
Me.Descricao_Mven = Descricao_Mven
Me.GerarResiduo_MVen = GerarResiduo_MVen
Me.ReajusteAnual_Mven = ReajusteAnual_Mven
Me.CorrecaoAtr_Mven = CorrecaoAtr_Mven
Me.RetroagirIdx_Mven = RetroagirIdx_Mven
Me.JurContrato_Mven = JurContrato_Mven
Me.CorrecaoProRata_Mven = CorrecaoProRata_Mven
Me.Adiantamento_Mven = Adiantamento_Mven
Me.Multa_Mven = Multa_Mven
Me.Juros_Mven = Juros_Mven
Me.CarenciaAtraso_Mven = CarenciaAtraso_Mven
Me.PlanoIndexador_Mven = PlanoIndexador_Mven
Me.UsrCad_Mven = UsrCad_Mven
Me.DataCad_Mven = DataCad_Mven
Me.Atinat_Mven = Atinat_Mven
Me.AniversarioContr_Mven = AniversarioContr_Mven
Me.CobrarTaxaBol_Mven = CobrarTaxaBol_Mven
Me.CapProvisaoCurto_Mven = CapProvisaoCurto_Mven
Me.CapProvisaoLongo_Mven = CapProvisaoLongo_Mven
Me.CarenciaAtrasoCorrecao_Mven = CarenciaAtrasoCorrecao_Mven
Me.AntecipaCorrecao_Mven = AntecipaCorrecao_Mven
Me.CobrarJurosRecPosChave_Mven = CobrarJurosRecPosChave_Mven
Me.MultaFracionada_Mven = MultaFracionada_Mven
Me.AntecipaJurosLinear_mven = AntecipaJurosLinear_mven
Me.PeriodoMesReajuste_Mven = PeriodoMesReajuste_Mven
Me.ZerarCorrecaoNegativa_Mven = ZerarCorrecaoNegativa_Mven
Me.JuroAtrasoMensal_mven = JuroAtrasoMensal_mven
Me.CorrecaoCrescente_Mven = CorrecaoCrescente_Mven
Me.CorrecaoAtrasoPerson_mven = CorrecaoAtrasoPerson_mven
Me.DiaRepasse_Mven = DiaRepasse_Mven
Me.Anexos_mven = Anexos_mven
Me.PendAprov_mven = PendAprov_mven
Me.JurosAnual_Mven = JurosAnual_Mven
Me.PeriodoMesJuros_Mven = PeriodoMesJuros_Mven
Me.BuscaDtContrDataBaseResiduo_mven = BuscaDtContrDataBaseResiduo_mven
Me.DataBaseResiduo_mven = DataBaseResiduo_mven
Me.QtdDifMesesDataBaseResiduo_mven = QtdDifMesesDataBaseResiduo_mven
Me.AnteciparCorrecaoProxPer_Mven = AnteciparCorrecaoProxPer_Mven
Me.HistLancVenda_mven = HistLancVenda_mven
Me.HistLancRecebidas_mven = HistLancRecebidas_mven
Me.HistLancProvJurosCorre_mven = HistLancProvJurosCorre_mven
Me.HistLancImposto_mven = HistLancImposto_mven
Me.CobrarHonorario_Mven = CobrarHonorario_Mven
Me.PercentHonorario_Mven = PercentHonorario_Mven
Me.TipoContrato_Mven = TipoContrato_Mven
Me.MetodoAmortizacao_Mven = MetodoAmortizacao_Mven
Me.IndicePrecoPreObra_Mven = IndicePrecoPreObra_Mven
Me.IndicePrecoPosObra_Mven = IndicePrecoPosObra_Mven
Me.JurosAnualPercent_Mven = JurosAnualPercent_Mven
Me.AplicacaoJuros_Mven = AplicacaoJuros_Mven
End Sub

#End Region 

#Region "Propriedades"

''' <summary>
''' Int32 with no range or uniqueness check here; ModVenCapInfo.NumMven_mvc and
''' ModVenObrInfo.NumMven_MvObr have the same type, but nothing in these classes links the values.
''' </summary>
Private _Num_Mven As Int32
Public Overridable Property Num_Mven() As Int32
Get
Return _Num_Mven
End Get
Set(value As Int32)
_Num_Mven = value
End Set
End Property

Private _Descricao_Mven As String
Public Overridable Property Descricao_Mven() As String
Get
Return _Descricao_Mven
End Get
Set(value As String)
_Descricao_Mven = value
End Set
End Property

''' <summary>
''' A Byte holds only 0 to 255; with implicit conversion an Integer such as 256 raises
''' OverflowException during conversion, before the setter runs. Nothing here limits it to 0 and 1.
''' </summary>
Private _GerarResiduo_MVen As [Byte]
Public Overridable Property GerarResiduo_MVen() As [Byte]
Get
Return _GerarResiduo_MVen
End Get
Set(value As [Byte])
_GerarResiduo_MVen = value
End Set
End Property

Private _ReajusteAnual_Mven As [Byte]
Public Overridable Property ReajusteAnual_Mven() As [Byte]
Get
Return _ReajusteAnual_Mven
End Get
Set(value As [Byte])
_ReajusteAnual_Mven = value
End Set
End Property

Private _CorrecaoAtr_Mven As [Byte]
Public Overridable Property CorrecaoAtr_Mven() As [Byte]
Get
Return _CorrecaoAtr_Mven
End Get
Set(value As [Byte])
_CorrecaoAtr_Mven = value
End Set
End Property

''' <summary>
''' Int16 ranges from -32768 to 32767, and negative values are accepted as they are.
''' </summary>
Private _RetroagirIdx_Mven As Int16
Public Overridable Property RetroagirIdx_Mven() As Int16
Get
Return _RetroagirIdx_Mven
End Get
Set(value As Int16)
_RetroagirIdx_Mven = value
End Set
End Property

Private _JurContrato_Mven As [Byte]
Public Overridable Property JurContrato_Mven() As [Byte]
Get
Return _JurContrato_Mven
End Get
Set(value As [Byte])
_JurContrato_Mven = value
End Set
End Property

Private _CorrecaoProRata_Mven As [Byte]
Public Overridable Property CorrecaoProRata_Mven() As [Byte]
Get
Return _CorrecaoProRata_Mven
End Get
Set(value As [Byte])
_CorrecaoProRata_Mven = value
End Set
End Property

Private _Adiantamento_Mven As [Byte]
Public Overridable Property Adiantamento_Mven() As [Byte]
Get
Return _Adiantamento_Mven
End Get
Set(value As [Byte])
_Adiantamento_Mven = value
End Set
End Property

Private _Multa_Mven As Double
Public Overridable Property Multa_Mven() As Double
Get
Return _Multa_Mven
End Get
Set(value As Double)
_Multa_Mven = value
End Set
End Property

Private _Juros_Mven As Double
Public Overridable Property Juros_Mven() As Double
Get
Return _Juros_Mven
End Get
Set(value As Double)
_Juros_Mven = value
End Set
End Property

Private _CarenciaAtraso_Mven As Int16
Public Overridable Property CarenciaAtraso_Mven() As Int16
Get
Return _CarenciaAtraso_Mven
End Get
Set(value As Int16)
_CarenciaAtraso_Mven = value
End Set
End Property

Private _PlanoIndexador_Mven As [Byte]
Public Overridable Property PlanoIndexador_Mven() As [Byte]
Get
Return _PlanoIndexador_Mven
End Get
Set(value As [Byte])
_PlanoIndexador_Mven = value
End Set
End Property

Private _UsrCad_Mven As String
Public Overridable Property UsrCad_Mven() As String
Get
Return _UsrCad_Mven
End Get
Set(value As String)
_UsrCad_Mven = value
End Set
End Property

''' <summary>
''' Not stamped automatically: it stays DateTime.MinValue unless the constructor or a caller sets
''' it.
''' </summary>
Private _DataCad_Mven As DateTime
Public Overridable Property DataCad_Mven() As DateTime
Get
Return _DataCad_Mven
End Get
Set(value As DateTime)
_DataCad_Mven = value
End Set
End Property

Private _Atinat_Mven As [Byte]
Public Overridable Property Atinat_Mven() As [Byte]
Get
Return _Atinat_Mven
End Get
Set(value As [Byte])
_Atinat_Mven = value
End Set
End Property

Private _AniversarioContr_Mven As [Byte]
Public Overridable Property AniversarioContr_Mven() As [Byte]
Get
Return _AniversarioContr_Mven
End Get
Set(value As [Byte])
_AniversarioContr_Mven = value
End Set
End Property

Private _CobrarTaxaBol_Mven As [Byte]
Public Overridable Property CobrarTaxaBol_Mven() As [Byte]
Get
Return _CobrarTaxaBol_Mven
End Get
Set(value As [Byte])
_CobrarTaxaBol_Mven = value
End Set
End Property

Private _CapProvisaoCurto_Mven As String
Public Overridable Property CapProvisaoCurto_Mven() As String
Get
Return _CapProvisaoCurto_Mven
End Get
Set(value As String)
_CapProvisaoCurto_Mven = value
End Set
End Property

Private _CapProvisaoLongo_Mven As String
Public Overridable Property CapProvisaoLongo_Mven() As String
Get
Return _CapProvisaoLongo_Mven
End Get
Set(value As String)
_CapProvisaoLongo_Mven = value
End Set
End Property

Private _CarenciaAtrasoCorrecao_Mven As Int16
Public Overridable Property CarenciaAtrasoCorrecao_Mven() As Int16
Get
Return _CarenciaAtrasoCorrecao_Mven
End Get
Set(value As Int16)
_CarenciaAtrasoCorrecao_Mven = value
End Set
End Property

Private _AntecipaCorrecao_Mven As [Byte]
Public Overridable Property AntecipaCorrecao_Mven() As [Byte]
Get
Return _AntecipaCorrecao_Mven
End Get
Set(value As [Byte])
_AntecipaCorrecao_Mven = value
End Set
End Property

Private _CobrarJurosRecPosChave_Mven As [Byte]
Public Overridable Property CobrarJurosRecPosChave_Mven() As [Byte]
Get
Return _CobrarJurosRecPosChave_Mven
End Get
Set(value As [Byte])
_CobrarJurosRecPosChave_Mven = value
End Set
End Property

''' <summary>
''' Boolean, unlike the Byte-typed options above; over COM it is marshalled as VARIANT_BOOL, not as
''' an unsigned byte.
''' </summary>
Private _MultaFracionada_Mven As Boolean
Public Overridable Property MultaFracionada_Mven() As Boolean
Get
Return _MultaFracionada_Mven
End Get
Set(value As Boolean)
_MultaFracionada_Mven = value
End Set
End Property

Private _AntecipaJurosLinear_mven As Boolean
Public Overridable Property AntecipaJurosLinear_mven() As Boolean
Get
Return _AntecipaJurosLinear_mven
End Get
Set(value As Boolean)
_AntecipaJurosLinear_mven = value
End Set
End Property

''' <summary>
''' The field is Nullable(Of Int16) but the property is plain Int16. The setter widens the value
''' into the Nullable, and the getter converts it back, which throws InvalidOperationException while
''' the field is empty. After New() it is empty until set; after the full constructor it always
''' holds a value, and no path through the property can empty it again.
''' </summary>
Private _PeriodoMesReajuste_Mven As System.Nullable(Of Int16)
Public Overridable Property PeriodoMesReajuste_Mven() As Int16
Get
Return _PeriodoMesReajuste_Mven
End Get
Set(value As Int16)
_PeriodoMesReajuste_Mven = value
End Set
End Property

Private _ZerarCorrecaoNegativa_Mven As Boolean
Public Overridable Property ZerarCorrecaoNegativa_Mven() As Boolean
Get
Return _ZerarCorrecaoNegativa_Mven
End Get
Set(value As Boolean)
_ZerarCorrecaoNegativa_Mven = value
End Set
End Property

Private _JuroAtrasoMensal_mven As Boolean
Public Overridable Property JuroAtrasoMensal_mven() As Boolean
Get
Return _JuroAtrasoMensal_mven
End Get
Set(value As Boolean)
_JuroAtrasoMensal_mven = value
End Set
End Property

Private _CorrecaoCrescente_Mven As Boolean
Public Overridable Property CorrecaoCrescente_Mven() As Boolean
Get
Return _CorrecaoCrescente_Mven
End Get
Set(value As Boolean)
_CorrecaoCrescente_Mven = value
End Set
End Property

Private _CorrecaoAtrasoPerson_mven As Boolean
Public Overridable Property CorrecaoAtrasoPerson_mven() As Boolean
Get
Return _CorrecaoAtrasoPerson_mven
End Get
Set(value As Boolean)
_CorrecaoAtrasoPerson_mven = value
End Set
End Property

''' <summary>
''' Same Nullable-backed pattern as PeriodoMesReajuste_Mven: read it only after a set. Any Byte
''' value is accepted.
''' </summary>
Private _DiaRepasse_Mven As System.Nullable(Of [Byte])
Public Overridable Property DiaRepasse_Mven() As [Byte]
Get
Return _DiaRepasse_Mven
End Get
Set(value As [Byte])
_DiaRepasse_Mven = value
End Set
End Property

''' <summary>
''' Same Nullable-backed pattern: the getter throws until a value has been set.
''' </summary>
Private _Anexos_mven As System.Nullable(Of [Byte])
Public Overridable Property Anexos_mven() As [Byte]
Get
Return _Anexos_mven
End Get
Set(value As [Byte])
_Anexos_mven = value
End Set
End Property

Private _PendAprov_mven As Boolean
Public Overridable Property PendAprov_mven() As Boolean
Get
Return _PendAprov_mven
End Get
Set(value As Boolean)
_PendAprov_mven = value
End Set
End Property

Private _JurosAnual_Mven As [Byte]
Public Overridable Property JurosAnual_Mven() As [Byte]
Get
Return _JurosAnual_Mven
End Get
Set(value As [Byte])
_JurosAnual_Mven = value
End Set
End Property

Private _PeriodoMesJuros_Mven As Int16
Public Overridable Property PeriodoMesJuros_Mven() As Int16
Get
Return _PeriodoMesJuros_Mven
End Get
Set(value As Int16)
_PeriodoMesJuros_Mven = value
End Set
End Property

Private _BuscaDtContrDataBaseResiduo_mven As [Byte]
Public Overridable Property BuscaDtContrDataBaseResiduo_mven() As [Byte]
Get
Return _BuscaDtContrDataBaseResiduo_mven
End Get
Set(value As [Byte])
_BuscaDtContrDataBaseResiduo_mven = value
End Set
End Property

''' <summary>
''' Nullable-backed as well, so unlike DataCad_Mven, which reads as DateTime.MinValue when unset,
''' this getter throws when unset.
''' </summary>
Private _DataBaseResiduo_mven As System.Nullable(Of DateTime)
Public Overridable Property DataBaseResiduo_mven() As DateTime
Get
Return _DataBaseResiduo_mven
End Get
Set(value As DateTime)
_DataBaseResiduo_mven = value
End Set
End Property

Private _QtdDifMesesDataBaseResiduo_mven As Int32
Public Overridable Property QtdDifMesesDataBaseResiduo_mven() As Int32
Get
Return _QtdDifMesesDataBaseResiduo_mven
End Get
Set(value As Int32)
_QtdDifMesesDataBaseResiduo_mven = value
End Set
End Property

Private _AnteciparCorrecaoProxPer_Mven As Boolean
Public Overridable Property AnteciparCorrecaoProxPer_Mven() As Boolean
Get
Return _AnteciparCorrecaoProxPer_Mven
End Get
Set(value As Boolean)
_AnteciparCorrecaoProxPer_Mven = value
End Set
End Property

''' <summary>
''' Strings are stored as given, Nothing included; no length is checked here against any storage
''' limit.
''' </summary>
Private _HistLancVenda_mven As String
Public Overridable Property HistLancVenda_mven() As String
Get
Return _HistLancVenda_mven
End Get
Set(value As String)
_HistLancVenda_mven = value
End Set
End Property

Private _HistLancRecebidas_mven As String
Public Overridable Property HistLancRecebidas_mven() As String
Get
Return _HistLancRecebidas_mven
End Get
Set(value As String)
_HistLancRecebidas_mven = value
End Set
End Property

Private _HistLancProvJurosCorre_mven As String
Public Overridable Property HistLancProvJurosCorre_mven() As String
Get
Return _HistLancProvJurosCorre_mven
End Get
Set(value As String)
_HistLancProvJurosCorre_mven = value
End Set
End Property

Private _HistLancImposto_mven As String
Public Overridable Property HistLancImposto_mven() As String
Get
Return _HistLancImposto_mven
End Get
Set(value As String)
_HistLancImposto_mven = value
End Set
End Property

Private _CobrarHonorario_Mven As Boolean
Public Overridable Property CobrarHonorario_Mven() As Boolean
Get
Return _CobrarHonorario_Mven
End Get
Set(value As Boolean)
_CobrarHonorario_Mven = value
End Set
End Property

''' <summary>
''' Nullable-backed Double; CobrarHonorario_Mven is a separate Boolean, and the two are set
''' independently, so a percentage can be held while the Boolean is False.
''' </summary>
Private _PercentHonorario_Mven As System.Nullable(Of Double)
Public Overridable Property PercentHonorario_Mven() As Double
Get
Return _PercentHonorario_Mven
End Get
Set(value As Double)
_PercentHonorario_Mven = value
End Set
End Property

''' <summary>
''' From here to the end of the region every field is Nullable-backed, so after New() each getter
''' throws until its setter has run once.
''' </summary>
Private _TipoContrato_Mven As System.Nullable(Of [Byte])
Public Overridable Property TipoContrato_Mven() As [Byte]
Get
Return _TipoContrato_Mven
End Get
Set(value As [Byte])
_TipoContrato_Mven = value
End Set
End Property

Private _MetodoAmortizacao_Mven As System.Nullable(Of [Byte])
Public Overridable Property MetodoAmortizacao_Mven() As [Byte]
Get
Return _MetodoAmortizacao_Mven
End Get
Set(value As [Byte])
_MetodoAmortizacao_Mven = value
End Set
End Property

Private _IndicePrecoPreObra_Mven As System.Nullable(Of [Byte])
Public Overridable Property IndicePrecoPreObra_Mven() As [Byte]
Get
Return _IndicePrecoPreObra_Mven
End Get
Set(value As [Byte])
_IndicePrecoPreObra_Mven = value
End Set
End Property

Private _IndicePrecoPosObra_Mven As System.Nullable(Of [Byte])
Public Overridable Property IndicePrecoPosObra_Mven() As [Byte]
Get
Return _IndicePrecoPosObra_Mven
End Get
Set(value As [Byte])
_IndicePrecoPosObra_Mven = value
End Set
End Property

''' <summary>
''' Independent of the Byte JurosAnual_Mven; this class neither derives one from the other nor
''' checks that they agree.
''' </summary>
Private _JurosAnualPercent_Mven As System.Nullable(Of Double)
Public Overridable Property JurosAnualPercent_Mven() As Double
Get
Return _JurosAnualPercent_Mven
End Get
Set(value As Double)
_JurosAnualPercent_Mven = value
End Set
End Property

Private _AplicacaoJuros_Mven As System.Nullable(Of [Byte])
Public Overridable Property AplicacaoJuros_Mven() As [Byte]
Get
Return _AplicacaoJuros_Mven
End Get
Set(value As [Byte])
_AplicacaoJuros_Mven = value
End Set
End Property

#End Region 

#Region "Nome de Colunas"

''' <summary>
''' Builds the helper on the first call and returns that same instance afterwards: two calls on one
''' object give references for which ReferenceEquals is True, while two objects each get their own.
''' </summary>
Public Function ColumnNames() as _ModeloVenda.ModeloVendaColumnNames
' _nomesColunas starts as Nothing, so the helper is only built when column names are actually
' asked for.
If(_nomesColunas Is Nothing) Then
_nomesColunas = New _ModeloVenda.ModeloVendaColumnNames()
End If
Return _nomesColunas
End Function
''' <summary>
''' Per-instance cache behind ColumnNames; neither constructor sets it and no property exposes it.
''' </summary>
Private _nomesColunas As  _ModeloVenda.ModeloVendaColumnNames

#End Region 

End Class

''' <summary>
''' Holds seven values with the same COM exposure; none of its fields is Nullable, so a
''' default-built instance can be read in full without exceptions.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ModeloVendaSeguroInfo
    Inherits Info

#Region "Construtores"

''' <summary>
''' Lets COM clients create the object; Valor_mvseg starts at 0, PorTaxa_mvseg False and the strings
''' Nothing.
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Parameters follow property order; as in ModeloVendaInfo, Me. resolves the shadowing between each
''' parameter and its property, and each assignment runs the Overridable setter.
''' </summary>
Public Sub New(Num_mvseg As Int32, Tipo_mvseg As [Byte], PorTaxa_mvseg As Boolean, Valor_mvseg As Double, UsrCad_mvseg As String, DataCad_mvseg As DateTime, Cap_mvseg As String)
Me.Num_mvseg = Num_mvseg
Me.Tipo_mvseg = Tipo_mvseg
Me.PorTaxa_mvseg = PorTaxa_mvseg
Me.Valor_mvseg = Valor_mvseg
Me.UsrCad_mvseg = UsrCad_mvseg
Me.DataCad_mvseg = DataCad_mvseg
Me.Cap_mvseg = Cap_mvseg
End Sub

#End Region 

#Region "Propriedades"

Private _Num_mvseg As Int32
Public Overridable Property Num_mvseg() As Int32
Get
Return _Num_mvseg
End Get
Set(value As Int32)
_Num_mvseg = value
End Set
End Property

Private _Tipo_mvseg As [Byte]
Public Overridable Property Tipo_mvseg() As [Byte]
Get
Return _Tipo_mvseg
End Get
Set(value As [Byte])
_Tipo_mvseg = value
End Set
End Property

Private _PorTaxa_mvseg As Boolean
Public Overridable Property PorTaxa_mvseg() As Boolean
Get
Return _PorTaxa_mvseg
End Get
Set(value As Boolean)
_PorTaxa_mvseg = value
End Set
End Property

''' <summary>
''' Stored as a plain Double with no rounding; PorTaxa_mvseg is kept separately, and this class
''' applies neither value to the other.
''' </summary>
Private _Valor_mvseg As Double
Public Overridable Property Valor_mvseg() As Double
Get
Return _Valor_mvseg
End Get
Set(value As Double)
_Valor_mvseg = value
End Set
End Property

Private _UsrCad_mvseg As String
Public Overridable Property UsrCad_mvseg() As String
Get
Return _UsrCad_mvseg
End Get
Set(value As String)
_UsrCad_mvseg = value
End Set
End Property

''' <summary>
''' Stays DateTime.MinValue unless the constructor or a caller sets it.
''' </summary>
Private _DataCad_mvseg As DateTime
Public Overridable Property DataCad_mvseg() As DateTime
Get
Return _DataCad_mvseg
End Get
Set(value As DateTime)
_DataCad_mvseg = value
End Set
End Property

Private _Cap_mvseg As String
Public Overridable Property Cap_mvseg() As String
Get
Return _Cap_mvseg
End Get
Set(value As String)
_Cap_mvseg = value
End Set
End Property

#End Region 

#Region "Nome de Colunas"

''' <summary>
''' Same lazy, per-instance caching as ModeloVendaInfo.ColumnNames, using the _ModeloVendaSeguro
''' helper type.
''' </summary>
Public Function ColumnNames() as _ModeloVendaSeguro.ModeloVendaSeguroColumnNames
If(_nomesColunas Is Nothing) Then
_nomesColunas = New _ModeloVendaSeguro.ModeloVendaSeguroColumnNames()
End If
Return _nomesColunas
End Function
Private _nomesColunas As  _ModeloVendaSeguro.ModeloVendaSeguroColumnNames

#End Region 

End Class

''' <summary>
''' Objeto ModVenCapInfo.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ModVenCapInfo
    Inherits Info

#Region "Construtores"

''' <summary>
''' Lets COM clients create the object; both Byte fields start at 0 and Cap_mvc at Nothing.
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' TipoCap_mvc and TipoParcelamento_mvc are both Byte, so passing them in swapped order compiles
''' and is not detected here.
''' </summary>
Public Sub New(NumMven_mvc As Int32, TipoCap_mvc As [Byte], TipoParcelamento_mvc As [Byte], Cap_mvc As String)
Me.NumMven_mvc = NumMven_mvc
Me.TipoCap_mvc = TipoCap_mvc
Me.TipoParcelamento_mvc = TipoParcelamento_mvc
Me.Cap_mvc = Cap_mvc
End Sub

#End Region 

#Region "Propriedades"

''' <summary>
''' Same type as ModeloVendaInfo.Num_Mven, but no reference to any ModeloVendaInfo is kept or
''' checked, so the value may match none.
''' </summary>
Private _NumMven_mvc As Int32
''' <summary>
''' Num Mven
''' </summary>
Public Overridable Property NumMven_mvc() As Int32
Get
Return _NumMven_mvc
End Get
Set(value As Int32)
_NumMven_mvc = value
End Set
End Property

Private _TipoCap_mvc As [Byte]
''' <summary>
''' Tipo Cap
''' </summary>
Public Overridable Property TipoCap_mvc() As [Byte]
Get
Return _TipoCap_mvc
End Get
Set(value As [Byte])
_TipoCap_mvc = value
End Set
End Property

Private _TipoParcelamento_mvc As [Byte]
''' <summary>
''' Tipo Parcelamento
''' </summary>
Public Overridable Property TipoParcelamento_mvc() As [Byte]
Get
Return _TipoParcelamento_mvc
End Get
Set(value As [Byte])
_TipoParcelamento_mvc = value
End Set
End Property

Private _Cap_mvc As String
''' <summary>
''' Cap
''' </summary>
Public Overridable Property Cap_mvc() As String
Get
Return _Cap_mvc
End Get
Set(value As String)
_Cap_mvc = value
End Set
End Property

#End Region 

#Region "Nome de Colunas"


''' <summary>
''' Same build-once, cache-per-instance pattern as the other ColumnNames methods, using the
''' _ModVenCap helper type.
''' </summary>
Public Function ColumnNames() as _ModVenCap.ModVenCapColumnNames
If(_nomesColunas Is Nothing) Then
_nomesColunas = New _ModVenCap.ModVenCapColumnNames()
End If
Return _nomesColunas
End Function
Private _nomesColunas As  _ModVenCap.ModVenCapColumnNames

#End Region 

End Class

''' <summary>
''' Objeto ModVenObrInfo.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ModVenObrInfo
    Inherits Info

#Region "Construtores"

''' <summary>
''' Lets COM clients create the object; Empresa_MvObr starts at 0, Tipo_MvObr False, DataCad_MvObr
''' at DateTime.MinValue and the strings Nothing.
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Obra_MvObr, UsrCad_MvObr and Obs_MvObr are all String, so callers passing them positionally must
''' keep their order straight; nothing here tells them apart.
''' </summary>
Public Sub New(NumMven_MvObr As Int32, Empresa_MvObr As Int16, Obra_MvObr As String, UsrCad_MvObr As String, DataCad_MvObr As DateTime, Obs_MvObr As String, Tipo_MvObr As Boolean)
Me.NumMven_MvObr = NumMven_MvObr
Me.Empresa_MvObr = Empresa_MvObr
Me.Obra_MvObr = Obra_MvObr
Me.UsrCad_MvObr = UsrCad_MvObr
Me.DataCad_MvObr = DataCad_MvObr
Me.Obs_MvObr = Obs_MvObr
Me.Tipo_MvObr = Tipo_MvObr
End Sub

#End Region 

#Region "Propriedades"

Private _NumMven_MvObr As Int32
''' <summary>
''' Num Mven
''' </summary>
Public Overridable Property NumMven_MvObr() As Int32
Get
Return _NumMven_MvObr
End Get
Set(value As Int32)
_NumMven_MvObr = value
End Set
End Property

''' <summary>
''' Int16, so values run from -32768 to 32767; no check against any list of valid entries happens
''' here.
''' </summary>
Private _Empresa_MvObr As Int16
''' <summary>
''' Empresa
''' </summary>
Public Overridable Property Empresa_MvObr() As Int16
Get
Return _Empresa_MvObr
End Get
Set(value As Int16)
_Empresa_MvObr = value
End Set
End Property

Private _Obra_MvObr As String
''' <summary>
''' Obra
''' </summary>
Public Overridable Property Obra_MvObr() As String
Get
Return _Obra_MvObr
End Get
Set(value As String)
_Obra_MvObr = value
End Set
End Property

Private _UsrCad_MvObr As String
''' <summary>
''' Usr Cad
''' </summary>
Public Overridable Property UsrCad_MvObr() As String
Get
Return _UsrCad_MvObr
End Get
Set(value As String)
_UsrCad_MvObr = value
End Set
End Property

Private _DataCad_MvObr As DateTime
''' <summary>
''' Data Cad
''' </summary>
Public Overridable Property DataCad_MvObr() As DateTime
Get
Return _DataCad_MvObr
End Get
Set(value As DateTime)
_DataCad_MvObr = value
End Set
End Property

Private _Obs_MvObr As String
''' <summary>
''' Obs
''' </summary>
Public Overridable Property Obs_MvObr() As String
Get
Return _Obs_MvObr
End Get
Set(value As String)
_Obs_MvObr = value
End Set
End Property

''' <summary>
''' As a Boolean it can hold only two states, and over COM it is marshalled as VARIANT_BOOL.
''' </summary>
Private _Tipo_MvObr As Boolean
''' <summary>
''' Tipo
''' </summary>
Public Overridable Property Tipo_MvObr() As Boolean
Get
Return _Tipo_MvObr
End Get
Set(value As Boolean)
_Tipo_MvObr = value
End Set
End Property

#End Region 

#Region "Nome de Colunas"


''' <summary>
''' Builds the _ModVenObr helper on first use and returns the cached instance on every later call on
''' the same object.
''' </summary>
Public Function ColumnNames() as _ModVenObr.ModVenObrColumnNames
If(_nomesColunas Is Nothing) Then
_nomesColunas = New _ModVenObr.ModVenObrColumnNames()
End If
Return _nomesColunas
End Function
''' <summary>
''' Per-instance cache for ColumnNames; it starts as Nothing and neither constructor sets it.
''' </summary>
Private _nomesColunas As  _ModVenObr.ModVenObrColumnNames

#End Region

End Class
