''' <summary>
''' Plain mutable holder for one row of values. Each property is a thin wrapper over its own private
''' field, with no validation, conversion or change notification. Integer keys (NumeroSolicitacao,
''' Produto, Contrato, CodigoFornecedor, NumeroSimulacao, NumeroCotacao) sit beside String keys
''' (ItemPl, Servico, InsumoPl), and several keys have a matching description property. Nothing
''' links a key to its description, so a caller must keep the two consistent. Unset members keep
''' their type defaults: 0 for numbers, Nothing for strings and Date.MinValue for MesSolicitacao.
''' </summary>
Public Class ItensSolicitacaoPl


    Private _numeroSolicit As Integer

    Public Property NumeroSolicitacao() As Integer

        Get
            Return _numeroSolicit
        End Get
        Set(ByVal value As Integer)
            _numeroSolicit = value
        End Set
    End Property


    ''' <summary>
    ''' Produto and DescricaoProduto are separate fields, so assigning a new code leaves the old
    ''' description in place until DescricaoProduto is set too.
    ''' </summary>
    Private _produto As Integer

    Public Property Produto() As Integer

        Get
            Return _produto
        End Get

        Set(ByVal value As Integer)
            _produto = value
        End Set
    End Property

    Private _descProduto As String

    Public Property DescricaoProduto() As String

        Get
            Return _descProduto
        End Get

        Set(ByVal value As String)
            _descProduto = value
        End Set
    End Property


    Private _contrato As Integer

    Public Property Contrato() As Integer

        Get
            Return _contrato
        End Get

        Set(ByVal value As Integer)
            _contrato = value
        End Set
    End Property

    Private _descContrato As String

    Public Property DescricaoContrato() As String

        Get
            Return _descContrato
        End Get

        Set(ByVal value As String)
            _descContrato = value
        End Set
    End Property


    ''' <summary>
    ''' ItemPl, Servico and InsumoPl are strings, so leading zeros or non-digit characters in these
    ''' keys survive as given, unlike in the Integer keys.
    ''' </summary>
    Private _itemPl As String

    Public Property ItemPl() As String

        Get
            Return _itemPl
        End Get

        Set(ByVal value As String)
            _itemPl = value
        End Set
    End Property

    Private _servico As String

    Public Property Servico() As String

        Get
            Return _servico
        End Get

        Set(ByVal value As String)
            _servico = value
        End Set
    End Property

    Private _descServico As String

    Public Property DescricaoServico() As String

        Get
            Return _descServico
        End Get

        Set(ByVal value As String)
            _descServico = value
        End Set
    End Property

    Private _insumoPl As String

    Public Property InsumoPl() As String

        Get
            Return _insumoPl
        End Get

        Set(ByVal value As String)
            _insumoPl = value
        End Set
    End Property

    Private _descInsumoPl As String

    Public Property DescricaoInsumoPl() As String

        Get
            Return _descInsumoPl
        End Get

        Set(ByVal value As String)
            _descInsumoPl = value
        End Set
    End Property

    ''' <summary>
    ''' Decimal keeps base-10 amounts exact, so 0.1 plus 0.2 gives exactly 0.3 here, which a Double
    ''' would not.
    ''' </summary>
    Private _valorSolicitado As Decimal

    Public Property ValorSolicitado() As Decimal

        Get
            Return _valorSolicitado
        End Get

        Set(ByVal value As Decimal)
            _valorSolicitado = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Integer with no range check; whatever is assigned, or 0 if never set, is returned
    ''' unchanged.
    ''' </summary>
    Private _g1g2 As Integer

    Public Property G1G2() As Integer
        Get
            Return _g1g2
        End Get
        Set(ByVal value As Integer)
            _g1g2 = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing trims this to the start of a month, so any day or time part assigned is kept and
    ''' affects later comparisons.
    ''' </summary>
    Private _mesSolicitacao As Date

    Public Property MesSolicitacao() As Date

        Get
            Return _mesSolicitacao
        End Get

        Set(ByVal value As Date)
            _mesSolicitacao = value
        End Set
    End Property

    Private _codigoFornec As Integer

    Public Property CodigoFornecedor() As Integer

        Get
            Return _codigoFornec
        End Get

        Set(ByVal value As Integer)
            _codigoFornec = value
        End Set
    End Property


    Private _numeroSimulacao As Integer

    Public Property NumeroSimulacao() As Integer

        Get
            Return _numeroSimulacao
        End Get

        Set(ByVal value As Integer)
            _numeroSimulacao = value
        End Set
    End Property


    Private _numeroCotacao As Integer

    Public Property NumeroCotacao() As Integer

        Get
            Return _numeroCotacao
        End Get

        Set(ByVal value As Integer)
            _numeroCotacao = value
        End Set
    End Property


    ''' <summary>
    ''' An Integer rather than a Boolean, so values other than 0 and 1 can be stored and read back
    ''' unchanged.
    ''' </summary>
    Private _selecaoAprov As Integer

    Public Property SelecaoAprovacao() As Integer

        Get
            Return _selecaoAprov
        End Get

        Set(ByVal value As Integer)
            _selecaoAprov = value
        End Set
    End Property

End Class
