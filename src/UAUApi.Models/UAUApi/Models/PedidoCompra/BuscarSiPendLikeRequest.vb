' Bundles eight filter fields; unlike the mes_pl text in BuscarSiPendRequest, mes here is a Date
' and is Date.MinValue when unset.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarSiPendLikeRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property mes As Date
        Public Property byttipo_consulta As String
        Public Property servico As String
        Public Property insumo As String
        ''' <summary>
        ''' Byte, so only values 0 through 255 fit, and it defaults to 0.
        ''' </summary>
        Public Property g1_g2 As Byte
        Public Property campos_ret As String
    End Class
End Namespace
