' Same three fields as ConsultarMensagemPessoaObraRequest (empresa, obra and modelo), with no
' logic.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarMensagemProdutoObraRequest

        Property empresa As Int16
        Property obra As String
        Property modelo As Integer

    End Class

End Namespace
