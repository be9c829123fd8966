' Pairs two Integer keys, codigo_empresa and contrato, each 0 when unset.
Namespace UAUApi.Models.PedidoCompra
    Public Class ConsultarItensContratoRequest
        Public Property codigo_empresa As Integer
        Public Property contrato As Integer
    End Class
End Namespace
