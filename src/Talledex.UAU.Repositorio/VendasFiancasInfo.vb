' Holds one row of the VendasFiancas table as Overridable properties over Protected fields. The
' columns are a Long ID_vf, Empresa_vf, Obra_vf, NumVen_vf, a Byte TipoFianca_vf, three free-text
' columns, and a date and an amount. DataFianca_vf and ValFianca_vf are the only Nullable-backed
' columns; their getters call .Value and so throw until assigned, while every other column reads
' its type default when unset. ColumnNames returns a per-instance DAL column-name object built on
' first call.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendasFiancas]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendasFiancasInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Takes ten arguments in column order and writes them through the properties. Txt1Fianca_vf,
''' Txt2Fianca_vf and Txt3Fianca_vf are consecutive Strings, so swapping two of them compiles and
''' stores the text in the wrong columns.
''' </summary>
Public Sub New(ID_vf As Long, Empresa_vf As Short, Obra_vf As String, NumVen_vf As Integer, TipoFianca_vf As Byte, Txt1Fianca_vf As String, Txt2Fianca_vf As String, Txt3Fianca_vf As String, DataFianca_vf As DateTime, ValFianca_vf As Double)
		Me.ID_vf = ID_vf
		Me.Empresa_vf = Empresa_vf
		Me.Obra_vf = Obra_vf
		Me.NumVen_vf = NumVen_vf
		Me.TipoFianca_vf = TipoFianca_vf
		Me.Txt1Fianca_vf = Txt1Fianca_vf
		Me.Txt2Fianca_vf = Txt2Fianca_vf
		Me.Txt3Fianca_vf = Txt3Fianca_vf
		Me.DataFianca_vf = DataFianca_vf
		Me.ValFianca_vf = ValFianca_vf
End Sub

#Region "Public Properties"
Public Overridable Property [ID_vf]() As Long

	Get
		Return _ID_vf
	End Get
	Set(value As Long)
		_ID_vf = value
	End Set
End Property
Protected _ID_vf As Long

Public Overridable Property [Empresa_vf]() As Short

	Get
		Return _Empresa_vf
	End Get
	Set(value As Short)
		_Empresa_vf = value
	End Set
End Property
Protected _Empresa_vf As Short

Public Overridable Property [Obra_vf]() As String

	Get
		Return _Obra_vf
	End Get
	Set(value As String)
		_Obra_vf = value
	End Set
End Property
Protected _Obra_vf As String

Public Overridable Property [NumVen_vf]() As Integer

	Get
		Return _NumVen_vf
	End Get
	Set(value As Integer)
		_NumVen_vf = value
	End Set
End Property
Protected _NumVen_vf As Integer

Public Overridable Property [TipoFianca_vf]() As Byte

	Get
		Return _TipoFianca_vf
	End Get
	Set(value As Byte)
		_TipoFianca_vf = value
	End Set
End Property
Protected _TipoFianca_vf As Byte

''' <summary>
''' No length or content check is made; Nothing and empty strings are stored as given, and the same
''' applies to Txt2Fianca_vf and Txt3Fianca_vf.
''' </summary>
Public Overridable Property [Txt1Fianca_vf]() As String

	Get
		Return _Txt1Fianca_vf
	End Get
	Set(value As String)
		_Txt1Fianca_vf = value
	End Set
End Property
Protected _Txt1Fianca_vf As String

Public Overridable Property [Txt2Fianca_vf]() As String

	Get
		Return _Txt2Fianca_vf
	End Get
	Set(value As String)
		_Txt2Fianca_vf = value
	End Set
End Property
Protected _Txt2Fianca_vf As String

Public Overridable Property [Txt3Fianca_vf]() As String

	Get
		Return _Txt3Fianca_vf
	End Get
	Set(value As String)
		_Txt3Fianca_vf = value
	End Set
End Property
Protected _Txt3Fianca_vf As String

Public Overridable Property [DataFianca_vf]() As DateTime

	Get
		' Throws InvalidOperationException from .Value when no date has been set. A subclass can
		' test _DataFianca_vf.HasValue first to avoid that.
		Return Me._DataFianca_vf.Value
	End Get
	Set(value As DateTime)
		Me._DataFianca_vf = value
	End Set
End Property
Protected _DataFianca_vf As Nullable(Of DateTime)

Public Overridable Property [ValFianca_vf]() As Double

	Get
		' Follows the same Nullable rule: reads before any assignment throw, and assigning 0
		' stores a real zero, distinct from unset.
		Return Me._ValFianca_vf.Value
	End Get
	Set(value As Double)
		Me._ValFianca_vf = value
	End Set
End Property
Protected _ValFianca_vf As Nullable(Of Double)

#End Region

#Region "Column Names"
Private ctl As _VendasFiancas.VendasFiancasColumnNames
Public Function ColumnNames() As _VendasFiancas.VendasFiancasColumnNames
	If ctl Is Nothing
		ctl = New _VendasFiancas.VendasFiancasColumnNames
	End If
	Return ctl
End Function
#End Region

End Class
