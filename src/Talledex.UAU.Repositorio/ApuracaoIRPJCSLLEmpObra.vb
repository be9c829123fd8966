Imports System.Runtime.InteropServices

''' <summary>
''' OM 31622 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLEmpObra
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLEmpObra
 Inherits _ApuracaoIRPJCSLLEmpObra

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
