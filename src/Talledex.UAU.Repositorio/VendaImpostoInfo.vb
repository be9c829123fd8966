' Holds one row of the VendaImposto table with the same columns as VendaImpostoHistInfo except the
' NumVhist number, each with the _vimp suffix. Every column is an Overridable property over a
' private field. Values are stored as given and never validated or recomputed, so ValImposto_vimp
' need not match ValBase_vimp and PorcImposto_vimp. ColumnNames returns one DAL column-name object
' per instance, created on first use.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendaImposto]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendaImpostoInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Takes nine arguments in column order and assigns them via Me. to the properties, so overridden
''' setters run. ValBase_vimp, PorcImposto_vimp and ValImposto_vimp are adjacent Doubles, so passing
''' two of them in swapped order still compiles and stores each value in the wrong column.
''' </summary>
Public Sub New(Empresa_vimp As Short, Obra_vimp As String, NumVend_vimp As Integer, CodDescCon_vimp As String, CAP_vimp As String, ValBase_vimp As Double, PorcImposto_vimp As Double, ValImposto_vimp As Double, HistLanc_vimp As String)
		Me.Empresa_vimp = Empresa_vimp
		Me.Obra_vimp = Obra_vimp
		Me.NumVend_vimp = NumVend_vimp
		Me.CodDescCon_vimp = CodDescCon_vimp
		Me.CAP_vimp = CAP_vimp
		Me.ValBase_vimp = ValBase_vimp
		Me.PorcImposto_vimp = PorcImposto_vimp
		Me.ValImposto_vimp = ValImposto_vimp
		Me.HistLanc_vimp = HistLanc_vimp
End Sub

#Region "Public Properties"
''' <summary>
''' Reads before assignment give 0 for the numeric columns and Nothing for the String columns.
''' </summary>
Public Overridable Property [Empresa_vimp]() As Short

	Get
		Return _Empresa_vimp
	End Get
	Set(value As Short)
		_Empresa_vimp = value
	End Set
End Property
Private _Empresa_vimp As Short

Public Overridable Property [Obra_vimp]() As String

	Get
		Return _Obra_vimp
	End Get
	Set(value As String)
		_Obra_vimp = value
	End Set
End Property
Private _Obra_vimp As String

Public Overridable Property [NumVend_vimp]() As Integer

	Get
		Return _NumVend_vimp
	End Get
	Set(value As Integer)
		_NumVend_vimp = value
	End Set
End Property
Private _NumVend_vimp As Integer

Public Overridable Property [CodDescCon_vimp]() As String

	Get
		Return _CodDescCon_vimp
	End Get
	Set(value As String)
		_CodDescCon_vimp = value
	End Set
End Property
Private _CodDescCon_vimp As String

Public Overridable Property [CAP_vimp]() As String

	Get
		Return _CAP_vimp
	End Get
	Set(value As String)
		_CAP_vimp = value
	End Set
End Property
Private _CAP_vimp As String

Public Overridable Property [ValBase_vimp]() As Double

	Get
		Return _ValBase_vimp
	End Get
	Set(value As Double)
		_ValBase_vimp = value
	End Set
End Property
Private _ValBase_vimp As Double

Public Overridable Property [PorcImposto_vimp]() As Double

	Get
		Return _PorcImposto_vimp
	End Get
	Set(value As Double)
		_PorcImposto_vimp = value
	End Set
End Property
Private _PorcImposto_vimp As Double

Public Overridable Property [ValImposto_vimp]() As Double

	Get
		Return _ValImposto_vimp
	End Get
	Set(value As Double)
		_ValImposto_vimp = value
	End Set
End Property
Private _ValImposto_vimp As Double

Public Overridable Property [HistLanc_vimp]() As String

	Get
		Return _HistLanc_vimp
	End Get
	Set(value As String)
		_HistLanc_vimp = value
	End Set
End Property
Private _HistLanc_vimp As String

#End Region

#Region "Column Names"
''' <summary>
''' Created by the first ColumnNames call and then kept for the life of this record, so repeated
''' calls allocate it only once.
''' </summary>
Private ctf As _VendaImposto.VendaImpostoColumnNames
Public Function ColumnNames() As _VendaImposto.VendaImpostoColumnNames
	If ctf Is Nothing
		ctf = New _VendaImposto.VendaImpostoColumnNames
	End If
	Return ctf
End Function
#End Region

End Class
