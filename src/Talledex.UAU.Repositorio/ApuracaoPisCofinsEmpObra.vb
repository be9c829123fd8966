Imports System.Runtime.InteropServices

''' <summary>
''' OM 41869 - Camada lógica responsável por gerenciar as movimentações na tabela ApuracaoPisCofinsEmpObra
''' </summary>
''' <remarks></remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoPisCofinsEmpObra
 Inherits _ApuracaoPisCofinsEmpObra

 '.: Construtor :.
 Public Sub New()
 End Sub

End Class
