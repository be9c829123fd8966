' Pairs a numeric status Id with its name; no behaviour.
Namespace DTOs.Cartao
    Public Class PagamentoExternoStatus

        Public Property Id As Integer
        Public Property Nome As String

    End Class
End Namespace
