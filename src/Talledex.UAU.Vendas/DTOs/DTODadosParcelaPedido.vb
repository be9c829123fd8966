' Carries one order installment's keys, dates kept as strings, and amounts, and defines a total
' order so lists of installments can be sorted with List.Sort or Array.Sort.
Namespace DTOs
<ComClass()>
Partial Public Class DTODadosParcelaPedido
    Implements IComparable

    Property Empresa As Integer
    Property Obra As String
    Property NumeroDaVenda As Integer
    Property NumeroDaParcela As Integer
    Property NumeroDaParcelaGeral As Integer
    Property DataVencimento As String
    Property TipoDaParcela As String
    Property DataCalculo As String

    Property ValorReajustado As Double
    Property ValorDesconto As Double
    Property ValorDescontoAntecipacao As Double

    Property DesconsiderarNoDescQuitacao As Byte

    Property DataJuro As String

    ''' <summary>
    ''' Orders the installments of an order by company, work, sale, general number, number and type.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' The cast throws InvalidCastException when obj is another type, and a Nothing obj fails
        ' on outra.Empresa.
        Dim outra As DTODadosParcelaPedido = CType(obj, DTODadosParcelaPedido)
        Dim resultado As Integer = Me.Empresa.CompareTo(outra.Empresa)
        ' Ordinal comparison goes by character code, so Obra "A10" sorts before "A9" because '1' <
        ' '9', and Nothing sorts before any string.
        If resultado = 0 Then resultado = String.Compare(Me.Obra, outra.Obra, StringComparison.Ordinal)
        If resultado = 0 Then resultado = Me.NumeroDaVenda.CompareTo(outra.NumeroDaVenda)
        ' The general installment number is compared before the per-sale number, and dates and
        ' values never affect the order.
        If resultado = 0 Then resultado = Me.NumeroDaParcelaGeral.CompareTo(outra.NumeroDaParcelaGeral)
        If resultado = 0 Then resultado = Me.NumeroDaParcela.CompareTo(outra.NumeroDaParcela)
        If resultado = 0 Then resultado = String.Compare(Me.TipoDaParcela, outra.TipoDaParcela, StringComparison.Ordinal)
        Return resultado
    End Function

End Class
End Namespace
