Imports System.Runtime.InteropServices

''' <summary>
''' OM 31630 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLNotasFiscais
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLNotasFiscais
 Inherits _ApuracaoIRPJCSLLNotasFiscais

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
