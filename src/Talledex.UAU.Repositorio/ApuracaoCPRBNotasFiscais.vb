Imports System.Runtime.InteropServices

''' <summary>
''' OM 33283 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoCPRBNotasFiscais
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoCPRBNotasFiscais
 Inherits _ApuracaoCPRBNotasFiscais

 ''' <summary>
 ''' This class adds nothing, and every member comes from _ApuracaoCPRBNotasFiscais.
 ''' </summary>
 Public Sub New()
 End Sub

End Class
