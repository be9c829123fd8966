''' <summary>
''' Para transportar dados de requisições de compra que devem ter o número de um pedido de compra ou pedido de frete atualizados
''' </summary>
''' <remarks></remarks>
Public Class DadosRequisicoesCompraAtualizar
    Private _mes As Date

    ''' <summary>
    ''' Each property reads and writes its own backing field with no checks; the Integer values
    ''' start at 0 and Obra stays Nothing until assigned.
    ''' </summary>
    Private _empresa As Integer
    Public Property Empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal Value As Integer)
            _empresa = Value
        End Set
    End Property

    Private _obra As String
    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal Value As String)
            _obra = Value
        End Set
    End Property

    Private _requisicao As Integer
    Public Property Requisicao() As Integer
        Get
            Return _requisicao
        End Get
        Set(ByVal Value As Integer)
            _requisicao = Value
        End Set
    End Property

    ''' <summary>
    ''' PedidoFreteAnt and PedidoFreteNovo are an old/new pair held side by side; the class never
    ''' compares them, so equal values, or a 0 left unset, are kept unchanged.
    ''' </summary>
    Private _pedidoFreteAnt As Integer
    Public Property PedidoFreteAnt() As Integer
        Get
            Return _pedidoFreteAnt
        End Get
        Set(ByVal Value As Integer)
            _pedidoFreteAnt = Value
        End Set
    End Property

    Private _pedidoFreteNovo As Integer
    Public Property PedidoFreteNovo() As Integer
        Get
            Return _pedidoFreteNovo
        End Get
        Set(ByVal Value As Integer)
            _pedidoFreteNovo = Value
        End Set
    End Property

    ''' <summary>
    ''' OrdemCompraAnt and OrdemCompraNovo follow the same old/new pattern for the purchase order
    ''' number, with no checks and the same default of 0.
    ''' </summary>
    Private _ordemCompraAnt As Integer
    Public Property OrdemCompraAnt() As Integer
        Get
            Return _ordemCompraAnt
        End Get
        Set(ByVal Value As Integer)
            _ordemCompraAnt = Value
        End Set
    End Property

    Private _ordemCompraNovo As Integer
    Public Property OrdemCompraNovo() As Integer
        Get
            Return _ordemCompraNovo
        End Get
        Set(ByVal Value As Integer)
            _ordemCompraNovo = Value
        End Set
    End Property
End Class
