' Request made of empresa, obra and modelo; the numeric fields read as zero when unset, and obra
' reads as Nothing.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarMensagemPessoaObraRequest

        Property empresa As Int16
        Property obra As String
        Property modelo As Integer

    End Class

End Namespace
