Imports System.Runtime.InteropServices

''' <summary>
''' OM 32167 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoIRPJCSLLRealEmpObra
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLRealEmpObra
 Inherits _ApuracaoIRPJCSLLRealEmpObra

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
