''' <summary>
''' A discount to apply to a payment process: its description, due and extension dates, amount and
''' kind. tipoDesconto is 0 for a normal discount and 1 for a linked one; tipoInterno is 0 for an
''' external discount and 1 for an internal one.
''' </summary>
Public Class DescontoProcessoPagamento
    Public Property descricao As String
    Public Property dataVencimento As Date
    Public Property dataProrrogacao As Date
    Public Property tipoDesconto As Integer
    Public Property valorDesconto As Double
    Public Property tipoInterno As Integer
    Public Property descontoCreditoFornecedor As Boolean
    Public Property descontoFixo As Byte
    Public Property descontoAutomaticoReqCompra As Byte
End Class
