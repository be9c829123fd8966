' Carries three values that link one record to another by number, as a plain data object exposed
' to COM through AutoDual. ColumnNames lazily builds and reuses its column-names object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InfoUAUAtendimentoInfo
Inherits Info

Private _NumIAgd_Iatd as integer
Private _NumCategComent_Iatd as String
Private _CampoCodPes_Iatd as String

Public Sub New()
End sub

''' <summary>
''' Assigns through the Overridable properties, so subclass overrides see the values. NumIAgd_Iatd
''' defaults to 0 when New() is used instead.
''' </summary>
Public Sub New(NumIAgd_Iatd As integer, NumCategComent_Iatd As String, CampoCodPes_Iatd As String)
Me.NumIAgd_Iatd = NumIAgd_Iatd
Me.NumCategComent_Iatd = NumCategComent_Iatd
Me.CampoCodPes_Iatd = CampoCodPes_Iatd
End Sub

Public Overridable Property NumIAgd_Iatd As integer
Get
Return _NumIAgd_Iatd
End Get
Set(value As integer)
_NumIAgd_Iatd = value
End Set
End Property

Public Overridable Property NumCategComent_Iatd As String
Get
Return _NumCategComent_Iatd
End Get
Set(value As String)
_NumCategComent_Iatd = value
End Set
End Property

Public Overridable Property CampoCodPes_Iatd As String
Get
Return _CampoCodPes_Iatd
End Get
Set(value As String)
_CampoCodPes_Iatd = value
End Set
End Property

''' <summary>
''' Nothing until ColumnNames first runs; that call creates the instance that later calls return.
''' </summary>
Private buh As _InfoUAUAtendimento.InfoUAUAtendimentoColumnNames
 
Public Function ColumnNames() As _InfoUAUAtendimento.InfoUAUAtendimentoColumnNames
If buh Is Nothing Then
buh = New _InfoUAUAtendimento.InfoUAUAtendimentoColumnNames()
End If
Return buh
End Function

End Class
