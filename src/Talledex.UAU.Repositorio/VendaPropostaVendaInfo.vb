' Holds one row of the VendaPropostaVenda table: a Long Num_vpv, Empresa_vpv, Obra_vpv, the
' Integer NumVenda_vpv and NumProposta_vpv, and a registration date and user. Each column is an
' Overridable property. The backing fields are Protected, so a subclass can read or write them
' directly without going through the overridable setters. ColumnNames lazily supplies a
' per-instance DAL column-name object.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendaPropostaVenda]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendaPropostaVendaInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Assigns all seven columns through the properties, so overridden setters run even during
''' construction. A subclass that writes the Protected fields instead bypasses those setters.
''' </summary>
Public Sub New(Num_vpv As Long, Empresa_vpv As Short, Obra_vpv As String, NumVenda_vpv As Integer, NumProposta_vpv As Integer, DataCad_vpv As DateTime, UsrCad_vpv As String)
		Me.Num_vpv = Num_vpv
		Me.Empresa_vpv = Empresa_vpv
		Me.Obra_vpv = Obra_vpv
		Me.NumVenda_vpv = NumVenda_vpv
		Me.NumProposta_vpv = NumProposta_vpv
		Me.DataCad_vpv = DataCad_vpv
		Me.UsrCad_vpv = UsrCad_vpv
End Sub

#Region "Public Properties"
Public Overridable Property [Num_vpv]() As Long

	Get
		Return _Num_vpv
	End Get
	Set(value As Long)
		_Num_vpv = value
	End Set
End Property
''' <summary>
''' Long gives Num_vpv a wider range than the Integer NumVenda_vpv and NumProposta_vpv columns.
''' </summary>
Protected _Num_vpv As Long

Public Overridable Property [Empresa_vpv]() As Short

	Get
		Return _Empresa_vpv
	End Get
	Set(value As Short)
		_Empresa_vpv = value
	End Set
End Property
Protected _Empresa_vpv As Short

Public Overridable Property [Obra_vpv]() As String

	Get
		Return _Obra_vpv
	End Get
	Set(value As String)
		_Obra_vpv = value
	End Set
End Property
Protected _Obra_vpv As String

Public Overridable Property [NumVenda_vpv]() As Integer

	Get
		Return _NumVenda_vpv
	End Get
	Set(value As Integer)
		_NumVenda_vpv = value
	End Set
End Property
Protected _NumVenda_vpv As Integer

Public Overridable Property [NumProposta_vpv]() As Integer

	Get
		Return _NumProposta_vpv
	End Get
	Set(value As Integer)
		_NumProposta_vpv = value
	End Set
End Property
Protected _NumProposta_vpv As Integer

''' <summary>
''' Backed by a plain DateTime, so when unset it reads DateTime.MinValue rather than Nothing.
''' </summary>
Public Overridable Property [DataCad_vpv]() As DateTime

	Get
		Return _DataCad_vpv
	End Get
	Set(value As DateTime)
		_DataCad_vpv = value
	End Set
End Property
Protected _DataCad_vpv As DateTime

Public Overridable Property [UsrCad_vpv]() As String

	Get
		Return _UsrCad_vpv
	End Get
	Set(value As String)
		_UsrCad_vpv = value
	End Set
End Property
Protected _UsrCad_vpv As String

#End Region

#Region "Column Names"
''' <summary>
''' Private, unlike the column fields, so subclasses reach the cached object only through
''' ColumnNames.
''' </summary>
Private cth As _VendaPropostaVenda.VendaPropostaVendaColumnNames
Public Function ColumnNames() As _VendaPropostaVenda.VendaPropostaVendaColumnNames
	If cth Is Nothing
		cth = New _VendaPropostaVenda.VendaPropostaVendaColumnNames
	End If
	Return cth
End Function
#End Region

End Class
