' Request that combines id_modelo with empresa and obra; all three start at their defaults.
Namespace UAUApi.Models.ContratoVenda

    Public Class ExcluirVinculosModeloContratoRequest
        Property id_modelo As Integer
        Property empresa As Int16
        Property obra As String

    End Class

End Namespace
