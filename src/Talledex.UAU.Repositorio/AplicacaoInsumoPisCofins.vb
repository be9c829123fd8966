Imports System.Runtime.InteropServices

''' <summary>
''' OM 50572 - Camada lógica responsável por gerenciar as movimentações na tabela AplicacaoInsumoPisCofins
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoInsumoPisCofins
 Inherits _AplicacaoInsumoPisCofins

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
