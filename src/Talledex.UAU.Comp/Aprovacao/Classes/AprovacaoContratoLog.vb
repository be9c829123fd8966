' Adds the contract number to the shared approval log fields.
Namespace Aprovacao.Classes

    Friend Class AprovacaoContratoLog
        Inherits AprovacaoLog

        Friend Property NumeroContrato As Integer = 0

    End Class
End Namespace
