' Request body that carries one ModeloContratoWeb in its info property and has no logic of its
' own.
Namespace UAUApi.Models.ContratoVenda

    Public Class AtualizarModeloContratoWebRequest

        Property info As ModeloContratoWeb
    End Class

End Namespace
