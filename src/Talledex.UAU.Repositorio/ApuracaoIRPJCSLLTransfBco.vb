Imports System.Runtime.InteropServices

''' <summary>
''' OM 31623 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLTransfBco
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLTransfBco
 Inherits _ApuracaoIRPJCSLLTransfBco

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
