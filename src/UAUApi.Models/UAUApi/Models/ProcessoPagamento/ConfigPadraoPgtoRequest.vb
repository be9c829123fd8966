' Request body with empresa, obra and banco, with no defaults or validation.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class ConfigPadraoPgtoRequest
        Public Property empresa As Integer
        Public Property obra As String
        Public Property banco As String
    End Class
End Namespace
