Imports System.Runtime.InteropServices

''' <summary>
''' OM 31632 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLLancamentoContabil
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLLancamentoContabil
 Inherits _ApuracaoIRPJCSLLLancamentoContabil

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
