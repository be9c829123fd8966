Imports System.Runtime.InteropServices

''' <summary>
''' OM 30602 - Camada lógica responsável por gerenciar as movimentações na tabela Alcada
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Alcada
    Inherits _Alcada

    '.: Construtor :.
    Public Sub New()
    End Sub

End Class
