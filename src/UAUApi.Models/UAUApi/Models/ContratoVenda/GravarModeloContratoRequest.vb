' Request that wraps one ModeloContratoWeb in info, the same shape as
' AtualizarModeloContratoWebRequest.
Namespace UAUApi.Models.ContratoVenda

    Public Class GravarModeloContratoRequest

        Property info  As ModeloContratoWeb
    End Class

End Namespace
