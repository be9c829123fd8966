' Carries the same eight fields, with the same names, order and types, as BuscarCompInsRequest;
' mes_pl is plain text, not a Date.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarSiPendRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property contrato As Integer
        Public Property produto As Integer
        Public Property item As String
        Public Property servico As String
        Public Property mes_pl As String
        Public Property insumo As String
    End Class
End Namespace
