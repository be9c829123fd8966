' Four string identifiers used together to look up a payment; even intencaoVendaId is a String
' here, while IntencaoVendaPedido.Id is an Integer.
Namespace DTOs.Cartao
    Public Class ConsultaPagamento


        Public Property formaPagamentoId As String
        Public Property terminalId As String
        Public Property referencia As String
        Public Property intencaoVendaId As String


    End Class
End Namespace
