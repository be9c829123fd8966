' Request that pairs an Int16 empresa with a string obra; nothing here validates them.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarModelosContratoPropostaRequest
        Property empresa As Int16
        Property obra As String
    End Class

End Namespace
