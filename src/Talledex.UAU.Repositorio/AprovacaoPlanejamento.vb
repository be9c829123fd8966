Imports System.Runtime.InteropServices

''' <summary>
''' OM 31896 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoPlanejamento
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoPlanejamento
 Inherits _AprovacaoPlanejamento

 '.: Construtor :.
 Public Sub New()
 End Sub

 ''' <summary>
 ''' Passes sql unchanged to LoadFromSql, and the bare Throw rethrows failures with their original
 ''' stack trace.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub
End Class
