' Holds one row of the VendaImpostoHist table as a mutable object. Each column is a public
' Overridable property backed by a private field. ColumnNames returns a DAL column-name helper
' that each instance builds once and then keeps. A record is filled either column by column after
' the empty constructor, or in one call through the ten-argument constructor. No column is checked
' or derived here, so ValImposto_vimph keeps whatever the caller stores and is not recomputed from
' ValBase_vimph and PorcImposto_vimph.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendaImpostoHist]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendaImpostoHistInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Writes through the properties rather than the fields, so a subclass that overrides a setter sees
''' each value during construction. Me. is needed because every parameter has its property's name;
''' without it, each line would assign the parameter to itself.
''' </summary>
Public Sub New(Empresa_vimph As Short, Obra_vimph As String, NumVend_vimph As Integer, NumVhist_vimph As Integer, CodDescCon_vimph As String, CAP_vimph As String, ValBase_vimph As Double, PorcImposto_vimph As Double, ValImposto_vimph As Double, HistLanc_vimph As String)
		Me.Empresa_vimph = Empresa_vimph
		Me.Obra_vimph = Obra_vimph
		Me.NumVend_vimph = NumVend_vimph
		Me.NumVhist_vimph = NumVhist_vimph
		Me.CodDescCon_vimph = CodDescCon_vimph
		Me.CAP_vimph = CAP_vimph
		Me.ValBase_vimph = ValBase_vimph
		Me.PorcImposto_vimph = PorcImposto_vimph
		Me.ValImposto_vimph = ValImposto_vimph
		Me.HistLanc_vimph = HistLanc_vimph
End Sub

#Region "Public Properties"
''' <summary>
''' A column that is never assigned reads back as its type default: 0 for the numeric columns and
''' Nothing for the String columns. Nothing here tells an unset column apart from a stored zero.
''' </summary>
Public Overridable Property [Empresa_vimph]() As Short

	Get
		Return _Empresa_vimph
	End Get
	Set(value As Short)
		_Empresa_vimph = value
	End Set
End Property
Private _Empresa_vimph As Short

Public Overridable Property [Obra_vimph]() As String

	Get
		Return _Obra_vimph
	End Get
	Set(value As String)
		_Obra_vimph = value
	End Set
End Property
Private _Obra_vimph As String

Public Overridable Property [NumVend_vimph]() As Integer

	Get
		Return _NumVend_vimph
	End Get
	Set(value As Integer)
		_NumVend_vimph = value
	End Set
End Property
Private _NumVend_vimph As Integer

Public Overridable Property [NumVhist_vimph]() As Integer

	Get
		Return _NumVhist_vimph
	End Get
	Set(value As Integer)
		_NumVhist_vimph = value
	End Set
End Property
Private _NumVhist_vimph As Integer

Public Overridable Property [CodDescCon_vimph]() As String

	Get
		Return _CodDescCon_vimph
	End Get
	Set(value As String)
		_CodDescCon_vimph = value
	End Set
End Property
Private _CodDescCon_vimph As String

Public Overridable Property [CAP_vimph]() As String

	Get
		Return _CAP_vimph
	End Get
	Set(value As String)
		_CAP_vimph = value
	End Set
End Property
Private _CAP_vimph As String

Public Overridable Property [ValBase_vimph]() As Double

	Get
		Return _ValBase_vimph
	End Get
	Set(value As Double)
		_ValBase_vimph = value
	End Set
End Property
Private _ValBase_vimph As Double

Public Overridable Property [PorcImposto_vimph]() As Double

	Get
		Return _PorcImposto_vimph
	End Get
	Set(value As Double)
		_PorcImposto_vimph = value
	End Set
End Property
Private _PorcImposto_vimph As Double

Public Overridable Property [ValImposto_vimph]() As Double

	Get
		Return _ValImposto_vimph
	End Get
	Set(value As Double)
		_ValImposto_vimph = value
	End Set
End Property
Private _ValImposto_vimph As Double

Public Overridable Property [HistLanc_vimph]() As String

	Get
		Return _HistLanc_vimph
	End Get
	Set(value As String)
		_HistLanc_vimph = value
	End Set
End Property
Private _HistLanc_vimph As String

#End Region

#Region "Column Names"
''' <summary>
''' Starts as Nothing and is filled on the first ColumnNames call. Every later call on this record
''' returns the same object, while each other record builds its own.
''' </summary>
Private cte As _VendaImpostoHist.VendaImpostoHistColumnNames
Public Function ColumnNames() As _VendaImpostoHist.VendaImpostoHistColumnNames
	If cte Is Nothing
		cte = New _VendaImpostoHist.VendaImpostoHistColumnNames
	End If
	Return cte
End Function
#End Region

End Class
