' Carries two numbers and a byte flag for one record as a COM-visible AutoDual data object.
' ColumnNames returns a column-names object that is created on first use and cached.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUConsultaGeralInfo
Inherits Info

Private _NumCgr_Icons as integer
''' <summary>
''' Byte restricts IntExtCgr_Icons to 0 through 255, and it defaults to 0 under New().
''' </summary>
Private _IntExtCgr_Icons as Byte
Private _NumIAgd_Icons as integer

Public Sub New()
End sub

''' <summary>
''' Each argument is routed through its property setter, so subclass overrides apply during
''' construction.
''' </summary>
Public Sub New(NumCgr_Icons As integer, IntExtCgr_Icons As Byte, NumIAgd_Icons As integer)
Me.NumCgr_Icons = NumCgr_Icons
Me.IntExtCgr_Icons = IntExtCgr_Icons
Me.NumIAgd_Icons = NumIAgd_Icons
End Sub

Public Overridable Property NumCgr_Icons As integer
Get
Return _NumCgr_Icons
End Get
Set(value As integer)
_NumCgr_Icons = value
End Set
End Property

Public Overridable Property IntExtCgr_Icons As Byte
Get
Return _IntExtCgr_Icons
End Get
Set(value As Byte)
_IntExtCgr_Icons = value
End Set
End Property

Public Overridable Property NumIAgd_Icons As integer
Get
Return _NumIAgd_Icons
End Get
Set(value As integer)
_NumIAgd_Icons = value
End Set
End Property

Private buj As _InfoUAUConsultaGeral.InfoUAUConsultaGeralColumnNames
 
Public Function ColumnNames() As _InfoUAUConsultaGeral.InfoUAUConsultaGeralColumnNames
If buj Is Nothing Then
buj = New _InfoUAUConsultaGeral.InfoUAUConsultaGeralColumnNames()
End If
Return buj
End Function

End Class
