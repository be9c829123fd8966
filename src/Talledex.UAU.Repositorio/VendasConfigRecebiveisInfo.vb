' Holds one row of the VendasConfigRecebiveis table as Overridable properties over Protected
' fields. Empresa_vcr, Obra_vcr and NumVen_vcr use plain fields. The other six columns use
' Nullable fields whose getters call .Value, so on a record from the empty constructor each of
' those six throws InvalidOperationException until it is set. The full constructor assigns all
' nine. ColumnNames gives a per-instance DAL column-name object created on first use.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendasConfigRecebiveis]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendasConfigRecebiveisInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Writes every column through its property, so a subclass that overrides any setter sees all nine
''' values here.
''' </summary>
Public Sub New(Empresa_vcr As Short, Obra_vcr As String, NumVen_vcr As Integer, TipoContrato_vcr As Byte, TipoAmortizacao_vcr As Byte, IndicePreObra_vcr As Byte, IndicePosObra_vcr As Byte, JurosAnual_vcr As Double, AplicacaoJuros_vcr As Byte)
		Me.Empresa_vcr = Empresa_vcr
		Me.Obra_vcr = Obra_vcr
		Me.NumVen_vcr = NumVen_vcr
		Me.TipoContrato_vcr = TipoContrato_vcr
		Me.TipoAmortizacao_vcr = TipoAmortizacao_vcr
		Me.IndicePreObra_vcr = IndicePreObra_vcr
		Me.IndicePosObra_vcr = IndicePosObra_vcr
		Me.JurosAnual_vcr = JurosAnual_vcr
		Me.AplicacaoJuros_vcr = AplicacaoJuros_vcr
End Sub

#Region "Public Properties"
Public Overridable Property [Empresa_vcr]() As Short

	Get
		Return _Empresa_vcr
	End Get
	Set(value As Short)
		_Empresa_vcr = value
	End Set
End Property
Protected _Empresa_vcr As Short

Public Overridable Property [Obra_vcr]() As String

	Get
		Return _Obra_vcr
	End Get
	Set(value As String)
		_Obra_vcr = value
	End Set
End Property
Protected _Obra_vcr As String

Public Overridable Property [NumVen_vcr]() As Integer

	Get
		Return _NumVen_vcr
	End Get
	Set(value As Integer)
		_NumVen_vcr = value
	End Set
End Property
Protected _NumVen_vcr As Integer

''' <summary>
''' A Byte getter over a Nullable(Of Byte) field: after setting 2 it returns 2, but before any
''' assignment it throws rather than returning 0. TipoAmortizacao_vcr, IndicePreObra_vcr,
''' IndicePosObra_vcr and AplicacaoJuros_vcr follow the same rule.
''' </summary>
Public Overridable Property [TipoContrato_vcr]() As Byte

	Get
		Return Me._TipoContrato_vcr.Value
	End Get
	Set(value As Byte)
		Me._TipoContrato_vcr = value
	End Set
End Property
''' <summary>
''' Protected, so a subclass can check HasValue before using the property. A subclass can also clear
''' the column by assigning Nothing, which the public setter cannot do.
''' </summary>
Protected _TipoContrato_vcr As Nullable(Of Byte)

Public Overridable Property [TipoAmortizacao_vcr]() As Byte

	Get
		Return Me._TipoAmortizacao_vcr.Value
	End Get
	Set(value As Byte)
		Me._TipoAmortizacao_vcr = value
	End Set
End Property
Protected _TipoAmortizacao_vcr As Nullable(Of Byte)

Public Overridable Property [IndicePreObra_vcr]() As Byte

	Get
		Return Me._IndicePreObra_vcr.Value
	End Get
	Set(value As Byte)
		Me._IndicePreObra_vcr = value
	End Set
End Property
Protected _IndicePreObra_vcr As Nullable(Of Byte)

Public Overridable Property [IndicePosObra_vcr]() As Byte

	Get
		Return Me._IndicePosObra_vcr.Value
	End Get
	Set(value As Byte)
		Me._IndicePosObra_vcr = value
	End Set
End Property
Protected _IndicePosObra_vcr As Nullable(Of Byte)

''' <summary>
''' A Double over a Nullable(Of Double) field with the same throw-when-unset rule. Assigning 0
''' stores a real zero, which is distinct from unset.
''' </summary>
Public Overridable Property [JurosAnual_vcr]() As Double

	Get
		Return Me._JurosAnual_vcr.Value
	End Get
	Set(value As Double)
		Me._JurosAnual_vcr = value
	End Set
End Property
Protected _JurosAnual_vcr As Nullable(Of Double)

Public Overridable Property [AplicacaoJuros_vcr]() As Byte

	Get
		Return Me._AplicacaoJuros_vcr.Value
	End Get
	Set(value As Byte)
		Me._AplicacaoJuros_vcr = value
	End Set
End Property
Protected _AplicacaoJuros_vcr As Nullable(Of Byte)

#End Region

#Region "Column Names"
''' <summary>
''' Private cache for ColumnNames, filled on the first call.
''' </summary>
Private ctk As _VendasConfigRecebiveis.VendasConfigRecebiveisColumnNames
Public Function ColumnNames() As _VendasConfigRecebiveis.VendasConfigRecebiveisColumnNames
	If ctk Is Nothing
		ctk = New _VendasConfigRecebiveis.VendasConfigRecebiveisColumnNames
	End If
	Return ctk
End Function
#End Region

End Class
