Imports System.Runtime.InteropServices

''' <summary>
''' OM 28216 - Camada lógica responsável por gerenciar as movimentações na tabela AditivoItensContrato
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AditivoItensContrato
 Inherits _AditivoItensContrato

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
