Imports System.Runtime.InteropServices

''' <summary>
''' OM 34017 - Camada lógica responsável por gerenciar as movimentações na tabela AjusteApuracaoICMSNotasFiscaisEnt
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AjusteApuracaoICMSNotasFiscaisEnt
 Inherits _AjusteApuracaoICMSNotasFiscaisEnt

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
