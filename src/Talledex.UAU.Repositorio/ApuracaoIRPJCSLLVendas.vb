Imports System.Runtime.InteropServices

''' <summary>
''' OM 31639 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLVendas
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLVendas
 Inherits _ApuracaoIRPJCSLLVendas

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
