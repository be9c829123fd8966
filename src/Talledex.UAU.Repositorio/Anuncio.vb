Imports System.Runtime.InteropServices

''' <summary>
''' OM 41933 - Camada lógica responsável por gerenciar as movimentações na tabela Anuncio
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Anuncio
 Inherits _Anuncio

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
