Imports System.Runtime.InteropServices

''' <summary>
''' OM 41868 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoPisCofinsPagamento
''' </summary>
''' <remarks></remarks> 
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoPisCofinsPagamento
 Inherits _ApuracaoPisCofinsPagamento

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
