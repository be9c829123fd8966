Imports System.Runtime.InteropServices
''' <summary>
''' AutoDual COM class: changing its public members breaks early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AvalFornecedor : Inherits _AvalFornecedor
  Public Sub New()
  End Sub
  ''' <summary>
  ''' The tables the queries of AvalFornecedor join, by the name Joins takes.
  ''' </summary>
  Public Class Joins_Enum
    Public Const Empresas As String = "Empresas"
    Public Const Pessoas As String = "Pessoas"
  End Class
End Class
