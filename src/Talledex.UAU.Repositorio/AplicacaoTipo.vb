Imports System.Runtime.InteropServices

''' <summary>
''' OM 42287 - Camada lógica responsável por gerenciar as movimentações na tabela AplicacaoTipo
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AplicacaoTipo
 Inherits _AplicacaoTipo

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
