' Wraps a single comando string as the entire request body.
Namespace UAUApi.Models.Anexo
    Public Class ExecutarComandosSqlRequest

        Public Property comando As String
    End Class
End Namespace
