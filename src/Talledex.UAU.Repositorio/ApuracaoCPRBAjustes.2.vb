Imports System.Runtime.InteropServices

''' <summary>
''' OM 36987 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoCPRBAjustes
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoCPRBAjustes
 Inherits _ApuracaoCPRBAjustes

 ''' <summary>
 ''' This class adds nothing, and every member comes from _ApuracaoCPRBAjustes.
 ''' </summary>
 Public Sub New()
 End Sub

End Class
