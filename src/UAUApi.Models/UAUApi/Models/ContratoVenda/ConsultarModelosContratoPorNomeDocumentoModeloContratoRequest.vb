' Request that carries one string, nome_documento, which is Nothing until it is assigned.
Namespace UAUApi.Models.ContratoVenda

    Public Class ConsultarModelosContratoPorNomeDocumentoModeloContratoRequest

        Property nome_documento As String
    End Class

End Namespace
