' Minimal order reference: Id, Referencia and a nested PedidoStatus object.
Namespace DTOs.Cartao
    Public Class PedidoIntencaoVenda

        Public Property Id As Integer
        Public Property Referencia As String
        Public Property PedidoStatus As PedidoStatus

    End Class
End Namespace
