' Holds one row of the VendaRecClientes table as Overridable properties over private fields.
' ColumnNames supplies a per-instance DAL column-name object built on its first call. Member names
' mix the _vrc and _Vrc suffixes; Visual Basic identifiers are case-insensitive, so callers may
' use either casing. PorcTitular_Vrc is the only column held in a Nullable field.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendaRecClientes]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendaRecClientesInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Takes seven arguments in column order and assigns them through the properties. It always sets
''' PorcTitular_Vrc, so a record built this way can read that column immediately.
''' </summary>
Public Sub New(Empresa_vrc As Short, Num_Vrc As Integer, Obra_Vrc As String, Cliente_Vrc As Integer, Tipo_Vrc As Byte, PorcTitular_Vrc As Double, EmiteBoleto_Vrc As Boolean)
		Me.Empresa_vrc = Empresa_vrc
		Me.Num_Vrc = Num_Vrc
		Me.Obra_Vrc = Obra_Vrc
		Me.Cliente_Vrc = Cliente_Vrc
		Me.Tipo_Vrc = Tipo_Vrc
		Me.PorcTitular_Vrc = PorcTitular_Vrc
		Me.EmiteBoleto_Vrc = EmiteBoleto_Vrc
End Sub

#Region "Public Properties"
Public Overridable Property [Empresa_vrc]() As Short

	Get
		Return _Empresa_vrc
	End Get
	Set(value As Short)
		_Empresa_vrc = value
	End Set
End Property
Private _Empresa_vrc As Short

Public Overridable Property [Num_Vrc]() As Integer

	Get
		Return _Num_Vrc
	End Get
	Set(value As Integer)
		_Num_Vrc = value
	End Set
End Property
Private _Num_Vrc As Integer

Public Overridable Property [Obra_Vrc]() As String

	Get
		Return _Obra_Vrc
	End Get
	Set(value As String)
		_Obra_Vrc = value
	End Set
End Property
Private _Obra_Vrc As String

Public Overridable Property [Cliente_Vrc]() As Integer

	Get
		Return _Cliente_Vrc
	End Get
	Set(value As Integer)
		_Cliente_Vrc = value
	End Set
End Property
Private _Cliente_Vrc As Integer

Public Overridable Property [Tipo_Vrc]() As Byte

	Get
		Return _Tipo_Vrc
	End Get
	Set(value As Byte)
		_Tipo_Vrc = value
	End Set
End Property
Private _Tipo_Vrc As Byte

''' <summary>
''' Unwraps the Nullable field with .Value. On a record from the empty constructor, reading before
''' the setter has been called throws InvalidOperationException.
''' </summary>
Public Overridable Property [PorcTitular_Vrc]() As Double

	Get
		Return Me._PorcTitular_Vrc.Value
	End Get
	Set(value As Double)
		Me._PorcTitular_Vrc = value
	End Set
End Property
Private _PorcTitular_Vrc As Nullable(Of Double)

''' <summary>
''' Backed by a plain Boolean field, so an unset record reads False.
''' </summary>
Public Overridable Property [EmiteBoleto_Vrc]() As Boolean

	Get
		Return _EmiteBoleto_Vrc
	End Get
	Set(value As Boolean)
		_EmiteBoleto_Vrc = value
	End Set
End Property
Private _EmiteBoleto_Vrc As Boolean

#End Region

#Region "Column Names"
''' <summary>
''' Created once by ColumnNames and reused for the rest of this record's life.
''' </summary>
Private cti As _VendaRecClientes.VendaRecClientesColumnNames
Public Function ColumnNames() As _VendaRecClientes.VendaRecClientesColumnNames
	If cti Is Nothing
		cti = New _VendaRecClientes.VendaRecClientesColumnNames
	End If
	Return cti
End Function
#End Region

End Class
