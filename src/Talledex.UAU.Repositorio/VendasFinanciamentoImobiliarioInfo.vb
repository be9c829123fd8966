' Holds one row of the VendasFinanciamentoImobiliario table: six columns as Overridable properties
' over Protected fields, plus a per-instance DAL column-name object from ColumnNames.
' DataAssinatura_vfi, ValorFinanciado_vfi and ValorPreFinanciamento_vfi sit on Nullable fields and
' must be assigned before they are read. The full constructor assigns all of them.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendasFinanciamentoImobiliario]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendasFinanciamentoImobiliarioInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Assigns all six columns through the properties, so every Nullable column has a value when the
''' constructor returns.
''' </summary>
Public Sub New(Empresa_vfi As Short, Obra_vfi As String, NumVen_vfi As Integer, DataAssinatura_vfi As DateTime, ValorFinanciado_vfi As Double, ValorPreFinanciamento_vfi As Double)
		Me.Empresa_vfi = Empresa_vfi
		Me.Obra_vfi = Obra_vfi
		Me.NumVen_vfi = NumVen_vfi
		Me.DataAssinatura_vfi = DataAssinatura_vfi
		Me.ValorFinanciado_vfi = ValorFinanciado_vfi
		Me.ValorPreFinanciamento_vfi = ValorPreFinanciamento_vfi
End Sub

#Region "Public Properties"
Public Overridable Property [Empresa_vfi]() As Short

	Get
		Return _Empresa_vfi
	End Get
	Set(value As Short)
		_Empresa_vfi = value
	End Set
End Property
Protected _Empresa_vfi As Short

Public Overridable Property [Obra_vfi]() As String

	Get
		Return _Obra_vfi
	End Get
	Set(value As String)
		_Obra_vfi = value
	End Set
End Property
Protected _Obra_vfi As String

Public Overridable Property [NumVen_vfi]() As Integer

	Get
		Return _NumVen_vfi
	End Get
	Set(value As Integer)
		_NumVen_vfi = value
	End Set
End Property
Protected _NumVen_vfi As Integer

Public Overridable Property [DataAssinatura_vfi]() As DateTime

	Get
		' Calls .Value, so on a record made with the empty constructor this throws
		' InvalidOperationException until a date is set.
		Return Me._DataAssinatura_vfi.Value
	End Get
	Set(value As DateTime)
		Me._DataAssinatura_vfi = value
	End Set
End Property
Protected _DataAssinatura_vfi As Nullable(Of DateTime)

''' <summary>
''' For example, after setting 250000.0 the getter returns 250000.0, but before any assignment it
''' throws instead of returning 0. ValorPreFinanciamento_vfi behaves the same way and is not derived
''' from this value.
''' </summary>
Public Overridable Property [ValorFinanciado_vfi]() As Double

	Get
		Return Me._ValorFinanciado_vfi.Value
	End Get
	Set(value As Double)
		Me._ValorFinanciado_vfi = value
	End Set
End Property
Protected _ValorFinanciado_vfi As Nullable(Of Double)

Public Overridable Property [ValorPreFinanciamento_vfi]() As Double

	Get
		Return Me._ValorPreFinanciamento_vfi.Value
	End Get
	Set(value As Double)
		Me._ValorPreFinanciamento_vfi = value
	End Set
End Property
Protected _ValorPreFinanciamento_vfi As Nullable(Of Double)

#End Region

#Region "Column Names"
Private ctm As _VendasFinanciamentoImobiliario.VendasFinanciamentoImobiliarioColumnNames
Public Function ColumnNames() As _VendasFinanciamentoImobiliario.VendasFinanciamentoImobiliarioColumnNames
	If ctm Is Nothing
		ctm = New _VendasFinanciamentoImobiliario.VendasFinanciamentoImobiliarioColumnNames
	End If
	Return ctm
End Function
#End Region

End Class
