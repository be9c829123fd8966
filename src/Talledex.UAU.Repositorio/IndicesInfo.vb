' Holds one record's fields as a plain data object exposed to COM through the AutoDual interface.
' Values are set through the properties or through the full constructor, which routes every
' argument through the setters. Two fields are nullable, so their getters fail until a value has
' been assigned. ColumnNames creates its column-names object on first use and caches it in a
' private field.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class IndicesInfo
Inherits Info

Private _Cod_idx as String
Private _Descr_idx as String
''' <summary>
''' The Byte type limits Tipo_idx, and likewise AtInat_idx, to 0 through 255. Converting a larger
''' Integer to Byte raises OverflowException at the caller's conversion under VB's default overflow
''' checking.
''' </summary>
Private _Tipo_idx as Byte
Private _IntSing_idx as String
Private _IntPl_idx as String
Private _FracSing_idx as String
Private _FracPl_idx as String
Private _AtInat_idx as Byte
''' <summary>
''' Anexos_idx and TipoIndice_idx are the only nullable fields here. Both stay empty after New()
''' until their properties are assigned.
''' </summary>
Private _Anexos_idx as Nullable(Of Byte)
Private _DataCad_idx as DateTime
Private _UsrCad_idx as String
Private _DeParaWebService_idx as String
Private _DiasCarenciaFechamento_idx as integer
''' <summary>
''' Under New(), this Boolean is False until assigned, and DiasCarenciaFechamento_idx is 0.
''' </summary>
Private _AtualizaAutomatico_idx as Boolean
Private _TipoIndice_idx as Nullable(Of Byte)

Public Sub New()
End sub

''' <summary>
''' Every nullable-backed argument is a plain Byte, so this constructor always fills Anexos_idx and
''' TipoIndice_idx. Assigning through the Overridable properties lets subclass setters run during
''' construction.
''' </summary>
Public Sub New(Cod_idx As String, Descr_idx As String, Tipo_idx As Byte, IntSing_idx As String, IntPl_idx As String, FracSing_idx As String, FracPl_idx As String, AtInat_idx As Byte, Anexos_idx As Byte, DataCad_idx As DateTime, UsrCad_idx As String, DeParaWebService_idx As String, DiasCarenciaFechamento_idx As integer, AtualizaAutomatico_idx As Boolean, TipoIndice_idx As Byte)
Me.Cod_idx = Cod_idx
Me.Descr_idx = Descr_idx
Me.Tipo_idx = Tipo_idx
Me.IntSing_idx = IntSing_idx
Me.IntPl_idx = IntPl_idx
Me.FracSing_idx = FracSing_idx
Me.FracPl_idx = FracPl_idx
Me.AtInat_idx = AtInat_idx
Me.Anexos_idx = Anexos_idx
Me.DataCad_idx = DataCad_idx
Me.UsrCad_idx = UsrCad_idx
Me.DeParaWebService_idx = DeParaWebService_idx
Me.DiasCarenciaFechamento_idx = DiasCarenciaFechamento_idx
Me.AtualizaAutomatico_idx = AtualizaAutomatico_idx
Me.TipoIndice_idx = TipoIndice_idx
End Sub

Public Overridable Property Cod_idx As String
Get
Return _Cod_idx
End Get
Set(value As String)
_Cod_idx = value
End Set
End Property

Public Overridable Property Descr_idx As String
Get
Return _Descr_idx
End Get
Set(value As String)
_Descr_idx = value
End Set
End Property

Public Overridable Property Tipo_idx As Byte
Get
Return _Tipo_idx
End Get
Set(value As Byte)
_Tipo_idx = value
End Set
End Property

Public Overridable Property IntSing_idx As String
Get
Return _IntSing_idx
End Get
Set(value As String)
_IntSing_idx = value
End Set
End Property

Public Overridable Property IntPl_idx As String
Get
Return _IntPl_idx
End Get
Set(value As String)
_IntPl_idx = value
End Set
End Property

Public Overridable Property FracSing_idx As String
Get
Return _FracSing_idx
End Get
Set(value As String)
_FracSing_idx = value
End Set
End Property

Public Overridable Property FracPl_idx As String
Get
Return _FracPl_idx
End Get
Set(value As String)
_FracPl_idx = value
End Set
End Property

Public Overridable Property AtInat_idx As Byte
Get
Return _AtInat_idx
End Get
Set(value As Byte)
_AtInat_idx = value
End Set
End Property

Public Overridable Property Anexos_idx As Byte
Get
' Reading .Value throws InvalidOperationException when Anexos_idx was never set, for example on an
' object from New() whose Anexos_idx setter has not run.
Return _Anexos_idx.Value
End Get
Set(value As Byte)
_Anexos_idx = value
End Set
End Property

Public Overridable Property DataCad_idx As DateTime
Get
Return _DataCad_idx
End Get
Set(value As DateTime)
_DataCad_idx = value
End Set
End Property

Public Overridable Property UsrCad_idx As String
Get
Return _UsrCad_idx
End Get
Set(value As String)
_UsrCad_idx = value
End Set
End Property

Public Overridable Property DeParaWebService_idx As String
Get
Return _DeParaWebService_idx
End Get
Set(value As String)
_DeParaWebService_idx = value
End Set
End Property

Public Overridable Property DiasCarenciaFechamento_idx As integer
Get
Return _DiasCarenciaFechamento_idx
End Get
Set(value As integer)
_DiasCarenciaFechamento_idx = value
End Set
End Property

Public Overridable Property AtualizaAutomatico_idx As Boolean
Get
Return _AtualizaAutomatico_idx
End Get
Set(value As Boolean)
_AtualizaAutomatico_idx = value
End Set
End Property

Public Overridable Property TipoIndice_idx As Byte
Get
' Has the same precondition as Anexos_idx: the getter throws if TipoIndice_idx was never assigned.
Return _TipoIndice_idx.Value
End Get
Set(value As Byte)
_TipoIndice_idx = value
End Set
End Property

''' <summary>
''' Nothing until the first ColumnNames call; it then holds the one instance returned from that call
''' on.
''' </summary>
Private bue As _Indices.IndicesColumnNames
 
Public Function ColumnNames() As _Indices.IndicesColumnNames
If bue Is Nothing Then
bue = New _Indices.IndicesColumnNames()
End If
Return bue
End Function

End Class
