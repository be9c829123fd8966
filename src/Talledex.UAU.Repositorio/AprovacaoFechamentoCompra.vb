Imports System.Runtime.InteropServices

''' <summary>
''' OM 28432 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoFechamentoCompra
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoFechamentoCompra
 Inherits _AprovacaoFechamentoCompra

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
