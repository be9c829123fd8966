''' <summary>
''' Plain data holder for a payment order tied to a sale installment, with no methods and no
''' validation. DataCancelamento is a nullable Date, so an order that has not been cancelled can
''' keep it as Nothing. The other Date properties cannot be empty and start at the Date type's
''' default value.
''' </summary>
Public Class DTOPedidoRecebimento

    Public Property NumeroPedidoRecebimento As Long

    Public Property Empresa As Short

    Public Property Obra As String

    Public Property NumeroVenda As Integer

    Public Property NumeroParcela As Integer

    Public Property TipoParcela As String

    Public Property NumeroParcelaGerada As Integer

    Public Property DataCalculo As Date

    Public Property ValorReajustado As Double

    Public Property DataVecimento As Date

    Public Property NumeroPedido As Integer

    Public Property ValorTot As Double

    Public Property Status As Integer

    Public Property NumeroProduto As Integer

    Public Property Referencia As String

    Public Property Modalidade As Short

    Public Property QtdMaxParcela As Short

    Public Property Adquirente As Short

    Public Property DataCadastro As Date

    Public Property UsuarioCadastro As String

    Public Property DataCancelamento As Date?

    Public Property UsuarioCancelamento As String

    Public Property Estabelecimento As Short

    Public Property ValorDesconto As Double

    Public Property PartePac As Boolean

    Public Property Antecipacao As Boolean

    Public Property Origem As Byte

End Class
