' Approval log entry that adds a planning request number, zero by default.
Namespace Aprovacao.Classes
    Friend Class AprovacaoPlanejamentoLog
        Inherits AprovacaoLog
        Friend Property NumeroSolicitacaoPlanejamento As Integer = 0

    End Class
End Namespace
