Imports System.Runtime.InteropServices

''' <summary>
''' OM 28226 - Camada lógica responsável por gerenciar as movimentações na tabela AdicTempoServ
''' </summary>
''' <remarks></remarks> 
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AdicTempoServ
 Inherits _AdicTempoServ

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
