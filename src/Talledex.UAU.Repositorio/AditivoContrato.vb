Imports System.Runtime.InteropServices

''' <summary>
''' OM 28269 - Camada lógica responsável por gerenciar as movimentações na tabela AditivoContrato
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AditivoContrato
 Inherits _AditivoContrato

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
