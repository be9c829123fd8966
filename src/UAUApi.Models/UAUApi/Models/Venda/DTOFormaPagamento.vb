' Groups the means of paying one receipt into five lists (cheques, goods, cash, electronic credits
' and cards). ValorRecebido totals their values, and each list starts empty.
Namespace UAUApi.Models.Venda
    Public Class DTOFormaPagamento

        Public Property Cheques As New List(Of DTOCheque)
        Public Property Bens As New List(Of DTOBens)
        Public Property Dinheiro As New List(Of DTODinheiro)
        Public Property CredEletro As New List(Of DTOCreditoEletronico)
        Public Property Cartao As New List(Of DTOCartao)

        Public Function ValorRecebido() As Double

            Dim total As Double

            ' Adds the Valor of every item in all five lists, and an empty list adds zero. For
            ' example, one cheque of 100 and cash of 50 give 150.
            total = Cheques.Sum(Function(c) c.Valor) +
                           Bens.Sum(Function(b) b.Valor) +
                           Dinheiro.Sum(Function(d) d.Valor) +
                           CredEletro.Sum(Function(cr) cr.Valor) +
                           Cartao.Sum(Function(ct) ct.Valor)

            Return total
        End Function
    End Class
End Namespace
