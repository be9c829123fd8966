Imports System.Runtime.InteropServices

''' <summary>
''' OM 40931 - Camada lógica responsável por gerenciar as movimentações na tabela AgrupRelacionamento
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AgrupRelacionamento
 Inherits _AgrupRelacionamento

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
