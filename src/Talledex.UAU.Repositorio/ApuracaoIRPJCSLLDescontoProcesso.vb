Imports System.Runtime.InteropServices

''' <summary>
''' OM 41723 - camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLDescontoProcesso
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLDescontoProcesso
 Inherits _ApuracaoIRPJCSLLDescontoProcesso

 '.: Construtor :.
 Public Sub New()

 End Sub

 ''' <summary>
 ''' Passes sql unchanged to LoadFromSql, and the bare Throw keeps the original stack trace of any
 ''' failure.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub

End Class
