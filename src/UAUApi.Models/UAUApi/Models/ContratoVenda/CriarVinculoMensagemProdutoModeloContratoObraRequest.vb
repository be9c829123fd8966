' Request that wraps one ObraModContratoWebMensProd in info and has no behavior of its own.
Namespace UAUApi.Models.ContratoVenda

    Public Class CriarVinculoMensagemProdutoModeloContratoObraRequest

        Property info As ObraModContratoWebMensProd

    End Class

End Namespace
