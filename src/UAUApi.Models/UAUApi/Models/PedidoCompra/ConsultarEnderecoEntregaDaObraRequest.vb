' Keys the request by codigo_empresa, an Integer here, and codigo_obra as text.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarEnderecoEntregaDaObraRequest
        Public Property codigo_empresa As Integer
        Public Property codigo_obra As String

    End Class
End Namespace
