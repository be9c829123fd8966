' Holds one row of the VendasBloqManut table as Overridable properties: Empresa_vbloq, Obra_vbloq,
' Num_Vbloq, UsrCad_vbloq and DataCad_vbloq. ColumnNames returns a per-instance DAL column-name
' object built on first call. Only DataCad_vbloq is backed by a Nullable field, which makes it the
' one column that must be set before it is read.
Option Strict Off
Imports Talledex.UAU.DAL


'''<summary>
''' Represents a record of the '''<see cref="[VendasBloqManut]"/>''' table.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class VendasBloqManutInfo
	Inherits Info
''' <summary>
''' Constructor
''' </summary>
Public Sub New()
End Sub

''' <summary>
''' Sets all five columns through the properties, so DataCad_vbloq can be read straight after this
''' constructor returns.
''' </summary>
Public Sub New(Empresa_vbloq As Short, Obra_vbloq As String, Num_Vbloq As Integer, UsrCad_vbloq As String, DataCad_vbloq As DateTime)
		Me.Empresa_vbloq = Empresa_vbloq
		Me.Obra_vbloq = Obra_vbloq
		Me.Num_Vbloq = Num_Vbloq
		Me.UsrCad_vbloq = UsrCad_vbloq
		Me.DataCad_vbloq = DataCad_vbloq
End Sub

#Region "Public Properties"
Public Overridable Property [Empresa_vbloq]() As Short

	Get
		Return _Empresa_vbloq
	End Get
	Set(value As Short)
		_Empresa_vbloq = value
	End Set
End Property
Private _Empresa_vbloq As Short

Public Overridable Property [Obra_vbloq]() As String

	Get
		Return _Obra_vbloq
	End Get
	Set(value As String)
		_Obra_vbloq = value
	End Set
End Property
Private _Obra_vbloq As String

Public Overridable Property [Num_Vbloq]() As Integer

	Get
		Return _Num_Vbloq
	End Get
	Set(value As Integer)
		_Num_Vbloq = value
	End Set
End Property
Private _Num_Vbloq As Integer

Public Overridable Property [UsrCad_vbloq]() As String

	Get
		Return _UsrCad_vbloq
	End Get
	Set(value As String)
		_UsrCad_vbloq = value
	End Set
End Property
Private _UsrCad_vbloq As String

''' <summary>
''' Reads .Value of the Nullable field, so it throws InvalidOperationException until a date has been
''' assigned. No member of this class resets the field to no value.
''' </summary>
Public Overridable Property [DataCad_vbloq]() As DateTime

	Get
		Return Me._DataCad_vbloq.Value
	End Get
	Set(value As DateTime)
		Me._DataCad_vbloq = value
	End Set
End Property
Private _DataCad_vbloq As Nullable(Of DateTime)

#End Region

#Region "Column Names"
Private ctj As _VendasBloqManut.VendasBloqManutColumnNames
Public Function ColumnNames() As _VendasBloqManut.VendasBloqManutColumnNames
	If ctj Is Nothing
		ctj = New _VendasBloqManut.VendasBloqManutColumnNames
	End If
	Return ctj
End Function
#End Region

End Class
