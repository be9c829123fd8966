' Holds one cod_ins string, which stays Nothing until a caller assigns it.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarCapInsGeralRequest
        Public Property cod_ins As String
    End Class
End Namespace
