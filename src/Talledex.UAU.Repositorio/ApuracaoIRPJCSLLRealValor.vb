Imports System.Runtime.InteropServices

''' <summary>
''' OM 31638 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLRealValor
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLRealValor
 Inherits _ApuracaoIRPJCSLLRealValor

 Public Sub New()
 End Sub

 ''' <summary>
 ''' sql goes to LoadFromSql unchanged, with no Try block.
 ''' </summary>
 Public Sub loadDefaultView(ByVal sql As String)

  MyBase.LoadFromSql(sql)

 End Sub

 ''' <summary>
 ''' This property is auto-implemented, and Overridable lets derived classes replace it.
 ''' </summary>
 Public Overridable Property Empresa As String

End Class
