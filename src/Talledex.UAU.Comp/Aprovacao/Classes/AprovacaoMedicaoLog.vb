' Adds the contract number and measurement code to the shared approval log fields.
Namespace Aprovacao.Classes

    Friend Class AprovacaoMedicaoLog
        Inherits AprovacaoLog

        Friend Property NumeroContrato As Integer = 0
        Friend Property CodigoMedicao As Integer = 0
    End Class
End Namespace
