' Request body that holds a single ObraModeloContratoWeb under info and has no behavior.
Namespace UAUApi.Models.ContratoVenda

    Public Class AtualizarVinculoModeloContratoObraRequest
        Property info As ObraModeloContratoWeb

    End Class


End Namespace
