' Holds just login_usuario as text, Nothing until assigned.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarEmailsRemetenteRequest
        Public Property login_usuario As String
    End Class
End Namespace
