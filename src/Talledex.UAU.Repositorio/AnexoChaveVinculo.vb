Imports System.Runtime.InteropServices

''' <summary>
''' OM 47336 - Camada lógica responsável por gerenciar as movimentações na tabela AnexoChaveVinculo
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AnexoChaveVinculo
    Inherits _AnexoChaveVinculo

    '.: Construtor :.
    Public Sub New()
    End Sub

End Class
