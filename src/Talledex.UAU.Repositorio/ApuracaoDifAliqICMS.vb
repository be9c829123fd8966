Imports System.Runtime.InteropServices

''' <summary>
''' OM 35488 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoDifAliqICMS
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoDifAliqICMS
 Inherits _ApuracaoDifAliqICMS

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
