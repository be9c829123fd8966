' Holds one selected value in Valor, set directly or through the one-argument constructor;
' PadraoSemAspas may rewrite it.
Namespace ConsultasGerais

    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
    Public Class ItemSelecionado
        Public Property Valor As String

        Public Sub New()

        End Sub

        Public Sub New(_valor As String)
            Me.Valor = _valor
        End Sub

    End Class
End Namespace
