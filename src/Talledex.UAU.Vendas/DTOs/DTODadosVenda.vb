' Groups the figures of one sale. Product, commission, direct commission, service, bonus and
' direct bonus are Double; tipoVenda is a Byte; the sale total, tax total and short- and long-term
' provisions are held as String. No total is computed or checked against another here, so keeping
' them consistent falls to whoever fills the object. The parameterless constructor leaves numbers
' at 0 and strings at Nothing, and Dispose only records that it was called.
Namespace DTOs
<ComClass()>
Public Class DTODadosVenda
    Implements IDisposable

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Byte limits tipoVenda to 0 through 255; no value inside that range is rejected.
    ''' </summary>
    Private _tipoVenda As Byte
    Public Property tipoVenda() As Byte
        Get
            Return _tipoVenda
        End Get
        Set(ByVal value As Byte)
            _tipoVenda = value
        End Set
    End Property

    ''' <summary>
    ''' An unassigned Double total reads as 0, which cannot be told apart from a real zero.
    ''' </summary>
    Private _totalProduto As Double
    Public Property totalProduto() As Double
        Get
            Return _totalProduto
        End Get
        Set(ByVal value As Double)
            _totalProduto = value
        End Set
    End Property
    Private _totalComissao As Double
    Public Property totalComissao() As Double
        Get
            Return _totalComissao
        End Get
        Set(ByVal value As Double)
            _totalComissao = value
        End Set
    End Property

    Private _totalComissaoDireta As Double
    Public Property totalComissaoDireta() As Double
        Get
            Return _totalComissaoDireta
        End Get
        Set(ByVal value As Double)
            _totalComissaoDireta = value
        End Set
    End Property

    ''' <summary>
    ''' Text, not Double like the other totals, so callers must parse it before doing arithmetic; it
    ''' stays Nothing until set.
    ''' </summary>
    Private _totalVenda As String
    Public Property totalVenda() As String
        Get
            Return _totalVenda
        End Get
        Set(ByVal value As String)
            _totalVenda = value
        End Set
    End Property
    Private _totalPrestacaoServico As Double
    Public Property totalPrestacaoServico() As Double
        Get
            Return _totalPrestacaoServico
        End Get
        Set(ByVal value As Double)
            _totalPrestacaoServico = value
        End Set
    End Property

    ''' <summary>
    ''' Also text; together with totalVenda and the two provisions, these four are the only amounts
    ''' held as String.
    ''' </summary>
    Private _totalImposto As String
    Public Property totalImposto() As String
        Get
            Return _totalImposto
        End Get
        Set(ByVal value As String)
            _totalImposto = value
        End Set
    End Property

    Private _provisaoCurtoPrazo As String
    Public Property provisaoCurtoPrazo() As String
        Get
            Return _provisaoCurtoPrazo
        End Get
        Set(ByVal value As String)
            _provisaoCurtoPrazo = value
        End Set
    End Property
    Private _provisaoLongoPrazo As String
    Public Property provisaoLongoPrazo() As String
        Get
            Return _provisaoLongoPrazo
        End Get
        Set(ByVal value As String)
            _provisaoLongoPrazo = value
        End Set
    End Property

    Private _totalBonificacao As Double
    Public Property TotalBonificacao() As Double
        Get
            Return _totalBonificacao
        End Get
        Set(ByVal value As Double)
            _totalBonificacao = value
        End Set
    End Property

    Private _totalBonificacaoDireta As Double
    Public Property TotalBonificacaoDireta() As Double
        Get
            Return _totalBonificacaoDireta
        End Get
        Set(ByVal value As Double)
            _totalBonificacaoDireta = value
        End Set
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        ' Set after the check so later calls do nothing further; there are no fields here that
        ' need releasing.
        Me.disposedValue = True
    End Sub

    ' Código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
    End Sub
#End Region

End Class
End Namespace
