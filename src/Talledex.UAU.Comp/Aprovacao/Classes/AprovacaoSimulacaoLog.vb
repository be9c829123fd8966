' Approval log entry adding a quotation number and a 16-bit simulation number, both zero by
' default.
Namespace Aprovacao.Classes
    Friend Class AprovacaoSimulacaoLog
        Inherits AprovacaoLog
        Friend Property NumeroCotacao As Integer = 0
        Friend Property NumeroSimulacao As Int16 = 0

    End Class
End Namespace
