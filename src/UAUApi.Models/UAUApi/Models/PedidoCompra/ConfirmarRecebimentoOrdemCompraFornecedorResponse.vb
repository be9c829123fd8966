' A response carrying four fields; codigoEmpresa is an Int16, narrower than the Integer company
' fields used in the requests.
Namespace UAUApi.Models.PedidoCompra
Public Class ConfirmarRecebimentoOrdemCompraFornecedorResponse
    Public Property nomeFornecedor As String
    Public Property codigoEmpresa As Int16
    Public Property codigoObra As String
    Public Property ordemDeCompra As Integer
End Class

End Namespace
