Namespace DTOs
<ComClass()>
Partial Public Class DTODadosParcelaPedido
    Implements IComparable

    Property Empresa As Integer
    Property Obra As String
    Property NumeroDaVenda As Integer
    Property NumeroDaParcela As Integer
    Property NumeroDaParcelaGeral As Integer
    ''' <summary>
    ''' Dates are held as strings, so the caller parses and formats them.
    ''' </summary>
    Property DataVencimento As String
    Property TipoDaParcela As String
    Property DataCalculo As String

    ''' <summary>
    ''' Amounts are Double, so sums can carry binary rounding.
    ''' </summary>
    Property ValorReajustado As Double
    Property ValorDesconto As Double
    Property ValorDescontoAntecipacao As Double

    Property DesconsiderarNoDescQuitacao As Byte

    Property DataJuro As String

End Class
End Namespace
