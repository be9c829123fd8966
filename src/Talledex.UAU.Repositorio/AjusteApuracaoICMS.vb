Imports System.Runtime.InteropServices

''' <summary>
''' OM 34188 - Camada lógica responsável por gerenciar as movimentações na tabela AjusteApuracaoICMS
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AjusteApuracaoICMS
 Inherits _AjusteApuracaoICMS

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
