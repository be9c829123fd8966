' An Id and name pair giving a sale intent's status; IntencaoVendaPedido nests it.
Namespace DTOs.Cartao
    Public Class IntencaoVendaStatus
        Public Property Id As Integer
        Public Property Nome As String
    End Class
End Namespace
