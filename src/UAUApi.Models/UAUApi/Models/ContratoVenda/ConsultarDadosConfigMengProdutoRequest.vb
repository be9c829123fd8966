' Request with only an Int16 empresa, so it cannot hold values above 32767.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarDadosConfigMengProdutoRequest
        Property empresa As Int16
    End Class

End Namespace
