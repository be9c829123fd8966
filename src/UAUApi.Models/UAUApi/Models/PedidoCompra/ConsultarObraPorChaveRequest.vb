' Has the same two fields and types as ConsultarEnderecoEntregaDaObraRequest.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarObraPorChaveRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String

    End Class
End Namespace
