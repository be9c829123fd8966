' COM-facing table class. Its ConsultarPorNumeroCaixa returns a new instance loaded with the rows
' for one NumCx_CxProc value and leaves Me unchanged.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CaixaProc : Inherits _CaixaProc

  Public Sub New
  End Sub

  Public Overloads Function ConsultarPorNumeroCaixa(ByVal num As Integer) As CaixaProc
    ' A fresh instance starts with an empty Where, so no earlier filter narrows this load.
    Dim consulta As New CaixaProc

    consulta.Where.NumCx_CxProc.Value = num
    consulta.Query.Load()

    Return consulta
  End Function

End Class
