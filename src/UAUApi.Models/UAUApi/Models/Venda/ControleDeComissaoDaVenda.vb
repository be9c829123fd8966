' Records one commission entry of a sale: its amount and share, payment, release, cancellation,
' increases and discounts, with the user and date of each. Every value is a plain property.
' Nothing here checks that related fields agree, for example that a cancelled entry has a
' cancellation date, so callers must keep them consistent. Disposal only marks the object.
Namespace UAUApi.Models.Venda
    Public Class ControleDeComissaoDaVenda
        Implements IDisposable
        Public Property NumeroComissao As Integer
        Public Property CodigoPessoa As Integer?
        Public Property CodigoDoCargo As String
        Public Property CpfCnpjDaPessoa As String
        Public Property ValorDaComissao As Decimal
        ''' <summary>
        ''' The dates are Date?, so each one can stay Nothing rather than holding a default Date
        ''' value.
        ''' </summary>
        Public Property DataPagamento As Date?
        Public Property PorcentagemVenda As Decimal
        Public Property StatusComissao As EnumeradoresVenda.StatusComissao
        Public Property GerarProcessoDePagamento As EnumeradoresVenda.SimNao
        Public Property TipoDePagamento As EnumeradoresVenda.TipoDePagamentoDaComissao
        Public Property DataLiberacaoDaComissao As Date?
        Public Property UsuarioRealizouPagamento As String
        Public Property UsuarioCancelouComissao As String
        Public Property DataCancelamentoDaComissao As Date?
        Public Property ObservacoesCancelamento As String
        Public Property DataAcrescimoDaComissao As Date?
        Public Property UsuarioAcrescimo As String
        ''' <summary>
        ''' ValorAcrescimo and ValorDesconto are kept apart from ValorDaComissao, and the class
        ''' never folds them into the commission amount.
        ''' </summary>
        Public Property ValorAcrescimo As Decimal
        Public Property DataDescontoDoComissao As Date?
        Public Property UsuarioDesconto As String
        Public Property ValorDesconto As Decimal
        Public Property TipoDeLancamento As EnumeradoresVenda.TipoLancamentoDoControleDeComissao
        Public Property NumeroRecibo As Integer
        Public Property UsuarioLiberacao As String
        Public Property EmpresaPagamento As Short
        Public Property BancoPagamento As Short
        Public Property ContaPagamento As String
        Public Property DataPrevistaPagamento As Date?
        Public Property NumeroParcela As Integer
        Public Property NumeroParcelaGeral As Integer
        Public Property TipoParcela As String
        Public Property StatusEscritura As Integer

#Region "IDisposable Support"
        Private disposed As Boolean = False
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only the disposing path sets the flag, and repeated calls fall through the first check.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub
#End Region
    End Class
End Namespace
