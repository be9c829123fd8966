' Carries an order to be received, with seller, reference, total, return address, products and
' payment forms. Both lists start as Nothing until a caller assigns them.
Namespace DTOs
<ComClass()>
Public Class DadosEfetuarPedidoRecebimento
    Implements IDisposable


    Public Property pessoaVendedorId As String
    Public Property referencia As String


    Public Property ValorTotalPedido As Double
    Public Property urlRetorno As String
    Public Property produtosPedido() As List(Of Cartao.ProdutosPedido)
    Public Property pedidoFormasPagamento() As List(Of Cartao.PedidoFormasPagamento)

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
End Namespace
