' Adds a parcel number and a process number to the shared approval log fields.
Namespace Aprovacao.Classes

    Friend Class AprovacaoEmissaoLog
        Inherits AprovacaoLog


        Friend Property NumeroParcela As Integer = 0
        Friend Property NumeroProcesso As Integer = 0

        Public Sub New()

            Me.NumeroParcela = 0
            Me.NumeroProcesso = 0
        End Sub
    End Class
End Namespace
