' Wraps a single identificador string as the whole request body.
Namespace UAUApi.Models.Anexo
    Public Class ConsultarArquivoPorIdentificadorRequest

        Public Property identificador As String

    End Class

End Namespace
