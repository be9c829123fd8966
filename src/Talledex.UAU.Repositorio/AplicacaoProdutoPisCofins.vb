Imports System.Runtime.InteropServices

''' <summary>
''' OM 50928 - Camada lógica responsável por gerenciar as movimentações na tabela AplicacaoProdutoPisCofins
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoProdutoPisCofins
    Inherits _AplicacaoProdutoPisCofins

    '.: Construtor :.
    Public Sub New()
    End Sub

End Class
