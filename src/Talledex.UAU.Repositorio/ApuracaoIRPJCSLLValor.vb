Imports System.Runtime.InteropServices

''' <summary>
''' OM 31636 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLValor
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLValor
 Inherits _ApuracaoIRPJCSLLValor

 ''' <summary>
 ''' This constructor has no access modifier, so it is Public by default in Visual Basic.
 ''' </summary>
 Sub New()
 End Sub

End Class
