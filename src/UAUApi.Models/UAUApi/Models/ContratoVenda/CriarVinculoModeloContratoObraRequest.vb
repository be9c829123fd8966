' Request that wraps one ObraModeloContratoWeb in info, the same payload type that
' AtualizarVinculoModeloContratoObraRequest carries.
Namespace UAUApi.Models.ContratoVenda

    Public Class CriarVinculoModeloContratoObraRequest
        Property info As ObraModeloContratoWeb
    End Class

End Namespace
