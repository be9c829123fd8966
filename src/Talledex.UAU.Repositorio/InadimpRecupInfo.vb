' Holds the values of one record as a plain data object, which COM clients can also reach through
' the dual interface that the AutoDual attribute produces. Values go in one at a time through the
' properties, or all at once through the full constructor, which passes each argument through the
' matching property setter. ColumnNames returns a column-names object that is built on the first
' request and then reused for the life of the instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InadimpRecupInfo
Inherits Info

Private _Num_iep as integer
Private _Empresa_iep as short
Private _Obra_iep as String
Private _NumVend_iep as integer
Private _NumParc_iep as integer
Private _TipoPrc_iep as String
Private _NumParcGer_iep as integer
Private _DataCad_iep as DateTime
Private _UsrCad_iep as String
''' <summary>
''' Status_iep is the only nullable backing field in this class. It stays empty after the
''' parameterless constructor until the property is assigned.
''' </summary>
Private _Status_iep as Nullable(Of integer)

Public Sub New()
End sub

''' <summary>
''' Assigns through the Overridable properties rather than the fields, so a subclass that overrides
''' a setter sees every value during construction. Status_iep arrives as a plain Integer, so this
''' path always leaves it filled.
''' </summary>
Public Sub New(Num_iep As integer, Empresa_iep As short, Obra_iep As String, NumVend_iep As integer, NumParc_iep As integer, TipoPrc_iep As String, NumParcGer_iep As integer, DataCad_iep As DateTime, UsrCad_iep As String, Status_iep As integer)
Me.Num_iep = Num_iep
Me.Empresa_iep = Empresa_iep
Me.Obra_iep = Obra_iep
Me.NumVend_iep = NumVend_iep
Me.NumParc_iep = NumParc_iep
Me.TipoPrc_iep = TipoPrc_iep
Me.NumParcGer_iep = NumParcGer_iep
Me.DataCad_iep = DataCad_iep
Me.UsrCad_iep = UsrCad_iep
Me.Status_iep = Status_iep
End Sub

Public Overridable Property Num_iep As integer
Get
Return _Num_iep
End Get
Set(value As integer)
_Num_iep = value
End Set
End Property

Public Overridable Property Empresa_iep As short
Get
Return _Empresa_iep
End Get
Set(value As short)
_Empresa_iep = value
End Set
End Property

Public Overridable Property Obra_iep As String
Get
Return _Obra_iep
End Get
Set(value As String)
_Obra_iep = value
End Set
End Property

Public Overridable Property NumVend_iep As integer
Get
Return _NumVend_iep
End Get
Set(value As integer)
_NumVend_iep = value
End Set
End Property

Public Overridable Property NumParc_iep As integer
Get
Return _NumParc_iep
End Get
Set(value As integer)
_NumParc_iep = value
End Set
End Property

Public Overridable Property TipoPrc_iep As String
Get
Return _TipoPrc_iep
End Get
Set(value As String)
_TipoPrc_iep = value
End Set
End Property

Public Overridable Property NumParcGer_iep As integer
Get
Return _NumParcGer_iep
End Get
Set(value As integer)
_NumParcGer_iep = value
End Set
End Property

Public Overridable Property DataCad_iep As DateTime
Get
Return _DataCad_iep
End Get
Set(value As DateTime)
_DataCad_iep = value
End Set
End Property

Public Overridable Property UsrCad_iep As String
Get
Return _UsrCad_iep
End Get
Set(value As String)
_UsrCad_iep = value
End Set
End Property

Public Overridable Property Status_iep As integer
Get
' Reading .Value on an empty Nullable throws InvalidOperationException, so on an object built with
' New() this must not be read before Status_iep has been set.
Return _Status_iep.Value
End Get
Set(value As integer)
_Status_iep = value
End Set
End Property

''' <summary>
''' Cache for ColumnNames; it is Nothing until the first call and then holds the single instance
''' that this object returns.
''' </summary>
Private buc As _InadimpRecup.InadimpRecupColumnNames
 
Public Function ColumnNames() As _InadimpRecup.InadimpRecupColumnNames
If buc Is Nothing Then
buc = New _InadimpRecup.InadimpRecupColumnNames()
End If
Return buc
End Function

End Class
