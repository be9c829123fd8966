Imports System.Runtime.InteropServices

''' <summary>
''' OM 35419 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoDocTexto
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoDocTexto
 Inherits _AprovacaoDocTexto

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
