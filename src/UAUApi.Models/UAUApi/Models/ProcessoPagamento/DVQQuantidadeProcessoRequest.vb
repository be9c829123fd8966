' Holds only the login used to count processes.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class DVQQuantidadeProcessoRequest
        Public Property login_usuario As String
    End Class
End Namespace
