Imports System.Runtime.InteropServices

''' <summary>
''' OM 33285 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoCPRB
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoCPRB
 Inherits _ApuracaoCPRB

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
