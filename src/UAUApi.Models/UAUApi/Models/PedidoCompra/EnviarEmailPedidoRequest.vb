' Pairs a login_usuario string with one DadosEmail object.
Namespace UAUApi.Models.PedidoCompra
    Public Class EnviarEmailPedidoRequest
        Public Property login_usuario As String
        Public Property dados_email As DadosEmail
    End Class
End Namespace
