' Request with two strings, empresa_obra and usuario_logado, both Nothing until they are assigned.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarModelosContratoVinculadosRequest
        Property empresa_obra As String
        Property usuario_logado As String

    End Class


End Namespace
