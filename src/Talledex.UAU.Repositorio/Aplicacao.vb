Imports System.Runtime.InteropServices

''' <summary>
''' OM 28231 - Camada lógica responsável por gerenciar as movimentações na tabela Aplicacao
''' </summary>
''' <remarks></remarks> 
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Aplicacao
 Inherits _Aplicacao

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
