Imports System.Runtime.InteropServices

''' <summary>
''' OM 31880 - Camada lógica responsável por gerenciar as movimentações na tabela AprovacaoValorLimitePlanejado
''' </summary>
''' <remarks></remarks> 
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AprovacaoValorLimitePlanejado
 Inherits _AprovacaoValorLimitePlanejado

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
