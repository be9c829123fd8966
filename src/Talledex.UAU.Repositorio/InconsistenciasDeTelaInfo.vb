' Carries three text values for one record as a plain data object, also reachable from COM through
' the AutoDual interface. ColumnNames builds its column-names object lazily and caches it.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class InconsistenciasDeTelaInfo
Inherits Info

Private _Campo_IDT as String
Private _Mensagem_IDT as String
Private _ValorCorreto_IDT as String

Public Sub New()
End sub

''' <summary>
''' Each argument goes through its property setter, so overrides in a subclass also run here.
''' Nothing is accepted for any of the three strings.
''' </summary>
Public Sub New(Campo_IDT As String, Mensagem_IDT As String, ValorCorreto_IDT As String)
Me.Campo_IDT = Campo_IDT
Me.Mensagem_IDT = Mensagem_IDT
Me.ValorCorreto_IDT = ValorCorreto_IDT
End Sub

Public Overridable Property Campo_IDT As String
Get
Return _Campo_IDT
End Get
Set(value As String)
_Campo_IDT = value
End Set
End Property

Public Overridable Property Mensagem_IDT As String
Get
Return _Mensagem_IDT
End Get
Set(value As String)
_Mensagem_IDT = value
End Set
End Property

Public Overridable Property ValorCorreto_IDT As String
Get
Return _ValorCorreto_IDT
End Get
Set(value As String)
_ValorCorreto_IDT = value
End Set
End Property

''' <summary>
''' Stays Nothing until ColumnNames first runs, then is reused on every later call.
''' </summary>
Private bud As _InconsistenciasDeTela.InconsistenciasDeTelaColumnNames
 
Public Function ColumnNames() As _InconsistenciasDeTela.InconsistenciasDeTelaColumnNames
If bud Is Nothing Then
bud = New _InconsistenciasDeTela.InconsistenciasDeTelaColumnNames()
End If
Return bud
End Function

End Class
