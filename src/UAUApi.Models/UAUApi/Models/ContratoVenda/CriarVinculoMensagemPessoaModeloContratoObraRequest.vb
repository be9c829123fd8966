' Request that wraps one ObraModContratoWebMensPes in info, which is Nothing until set.
Namespace UAUApi.Models.ContratoVenda

    Public Class CriarVinculoMensagemPessoaModeloContratoObraRequest
        Property info As ObraModContratoWebMensPes
    End Class

End Namespace
