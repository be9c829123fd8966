Imports System.Runtime.InteropServices

''' <summary>
''' OM 32171 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLReal
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLReal
 Inherits _ApuracaoIRPJCSLLReal

 '.: Construtor :.
 Public Sub New()
 End Sub

 ''' <summary>
 ''' Passes sql unchanged to LoadFromSql, and the bare Throw keeps the original stack trace.
 ''' </summary>
 Public Sub loadDefaultView(sql As String)

  Try
   Me.LoadFromSql(sql)
  Catch ex As Exception
   Throw
  End Try

 End Sub
End Class
