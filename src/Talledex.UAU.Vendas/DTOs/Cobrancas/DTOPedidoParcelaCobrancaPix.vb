' Describes a Pix charge request. DTOPedidoCobrancaPix holds the options for the whole charge plus
' its list of installments, and each installment is a DTOPedidoParcelaCobrancaPix. The constructor
' creates an empty list, so callers can add installments right away. Installments implement
' IComparable, so sorting the list puts them in a fixed key order.
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTOPedidoCobrancaPix
    Implements IDisposable

    Public Sub New()
        Me.Parcelas = New List(Of DTOPedidoParcelaCobrancaPix)
    End Sub

    Public Property OrigemCobranca As OrigemRecebimento

    Public Property PadraoCobranca As Integer?

    Public Property AgruparParcelas As Boolean

    Public Property UsarPadraoPixAvulso As Boolean

    Public Property Antecipar As Boolean

    Public Property DataDeCalculo As Date

    Public Property Parcelas As List(Of DTOPedidoParcelaCobrancaPix)

    Private disposedValue As Boolean

    ''' <summary>
    ''' Nothing is released here; the method only sets the flag, and calling it again leaves the
    ''' flag set.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

End Class
<ComClass()>
Partial Public Class DTOPedidoParcelaCobrancaPix
    Implements IComparable

    ''' <summary>
    ''' Company is kept as an integer so CompareTo orders it numerically. For example, 2 sorts
    ''' before 10, while comparing the texts "2" and "10" would reverse them.
    ''' </summary>
    Private _empresa As Integer

    Public Property DescTipoParcela As String

    Public Property NomeCliente As String

    Public Property CpfCnpj As String

    Public Property ClienteParcela As Integer

    Public Property NumeroBanco As Integer

    Public Property TotalGrupoParcela As Integer

    Public Property ValorParcela As Double

    Public Property PadraoCobranca As Integer

    Public Property DataProrrogacaoParcela As Date

    Public Property DataJuro As String

    Public Property DataVencimento As Date

    Public Property ValorReajustado As Double

    Public Property Empresa As String
        Get
            Return CStr(_empresa)
        End Get
        Set(value As String)
            ' CInt throws on text that is not numeric, so only numeric text is accepted. The
            ' getter then returns the number's own text, so "007" reads back as "7".
            _empresa = CInt(value)
        End Set
    End Property

    Public Property Obra As String

    Public Property NumeroVenda As Integer

    Public Property NumeroParcela As Integer

    Public Property TipoParcela As String

    Public Property NumeroParcelaGeral As Integer

    Public Property ValorDesconto As Double

    ''' <summary>
    ''' Orders the installments by company, work, sale, general number, number and type.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' obj must be a DTOPedidoParcelaCobrancaPix; any other type makes CType throw.
        Dim outra As DTOPedidoParcelaCobrancaPix = CType(obj, DTOPedidoParcelaCobrancaPix)
        Dim resultado As Integer = Me._empresa.CompareTo(outra._empresa)
        ' Ordinal comparison orders Obra and TipoParcela by character code, independent of
        ' culture, and places Nothing before any string.
        If resultado = 0 Then resultado = String.Compare(Me.Obra, outra.Obra, StringComparison.Ordinal)
        If resultado = 0 Then resultado = Me.NumeroVenda.CompareTo(outra.NumeroVenda)
        If resultado = 0 Then resultado = Me.NumeroParcelaGeral.CompareTo(outra.NumeroParcelaGeral)
        If resultado = 0 Then resultado = Me.NumeroParcela.CompareTo(outra.NumeroParcela)
        If resultado = 0 Then resultado = String.Compare(Me.TipoParcela, outra.TipoParcela, StringComparison.Ordinal)
        Return resultado
    End Function

End Class
End Namespace
