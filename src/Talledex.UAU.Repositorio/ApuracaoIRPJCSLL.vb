Imports System.Runtime.InteropServices

''' <summary>
''' OM 31637 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLL
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLL
 Inherits _ApuracaoIRPJCSLL

 '.: Construtor :.
 Public Sub New()
 End Sub

 ''' <summary>
 ''' Passes sql unchanged to LoadFromSql, and failures are rethrown with their original stack trace.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
