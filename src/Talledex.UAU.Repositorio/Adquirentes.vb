Imports System.Runtime.InteropServices

''' <summary>
''' OM 29260 - Camada lógica responsável por gerenciar as movimentações na tabela Adquirentes
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Adquirentes
 Inherits _Adquirentes

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
