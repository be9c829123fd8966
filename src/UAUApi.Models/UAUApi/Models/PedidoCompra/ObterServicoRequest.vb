' Holds three strings; codigo_empresa is text here, not the Short or Integer used by the other
' requests.
Namespace UAUApi.Models.PedidoCompra
    Public Class ObterServicoRequest
        Public Property codigo_empresa As String
        Public Property codigo_obra As String
        Public Property filtro As String
    End Class
End Namespace
