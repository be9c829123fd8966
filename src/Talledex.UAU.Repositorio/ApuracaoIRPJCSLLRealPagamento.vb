Imports System.Runtime.InteropServices

''' <summary>
''' OM 32168 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLRealPagamento
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLRealPagamento
 Inherits _ApuracaoIRPJCSLLRealPagamento

 Sub New()
 End Sub

 ''' <summary>
 ''' There is no Try block here, so LoadFromSql exceptions reach the caller just as a bare rethrow
 ''' would.
 ''' </summary>
 Public Sub loadDefaultView(ByVal sql As String)

  MyBase.LoadFromSql(sql)

 End Sub

End Class
