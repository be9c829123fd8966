Imports System.Runtime.InteropServices

''' <summary>
''' OM 31627 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLControleFinanceiro
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLControleFinanceiro
 Inherits _ApuracaoIRPJCSLLControleFinanceiro

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
