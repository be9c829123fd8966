Imports System.Runtime.InteropServices

''' <summary>
''' OM 30284 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoCaixaObra
''' </summary>
''' <remarks></remarks> 
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoCaixaObra
 Inherits _AprovacaoCaixaObra

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
