''' <summary>
''' Describes one planned input line keyed by company, work, product, contract, item, service and
''' input, with the service and input descriptions. It also holds pending, approved and projected
''' amounts, a unit, a month, a payment type and a distribution percentage. Each field sits just
''' above the property that wraps it, and every property returns and stores its field unchanged.
''' </summary>
Public Class InsumosVerbaSaldoPL

    Private _empresa As Integer
    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Private _obra As String
    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Private _produto As Integer
    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Private _contrato As Integer
    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    Private _itemPl As String
    Public Property ItemPl As String
        Get
            Return _itemPl
        End Get
        Set(value As String)
            _itemPl = value
        End Set
    End Property

    Private _servico As String
    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Private _descServico As String
    Public Property DescServico As String
        Get
            Return _descServico
        End Get
        Set(value As String)
            _descServico = value
        End Set
    End Property

    Private _insumoPl As String
    Public Property InsumoPl As String
        Get
            Return _insumoPl
        End Get
        Set(value As String)
            _insumoPl = value
        End Set
    End Property

    Private _descInsumoPl As String
    Public Property DescInsumoPl As String
        Get
            Return _descInsumoPl
        End Get
        Set(value As String)
            _descInsumoPl = value
        End Set
    End Property

    ''' <summary>
    ''' The pending, approved and projected amounts are independent fields and none is derived from
    ''' the others. Any difference between them, such as 1000 and 600 giving 400, is left to the
    ''' caller.
    ''' </summary>
    Private _valorPendente As Double
    Public Property ValorPendente As Double
        Get
            Return _valorPendente
        End Get
        Set(value As Double)
            _valorPendente = value
        End Set
    End Property

    Private _valorAprovado As Double
    Public Property ValorAprovado As Double
        Get
            Return _valorAprovado
        End Get
        Set(value As Double)
            _valorAprovado = value
        End Set
    End Property

    Private _valorProjetado As Double
    Public Property ValorProjetado As Double
        Get
            Return _valorProjetado
        End Get
        Set(value As Double)
            _valorProjetado = value
        End Set
    End Property

    Private _unidade As String
    Public Property Unidade As String
        Get
            Return _unidade
        End Get
        Set(value As String)
            _unidade = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Date with no truncation to the first of the month, and Date.MinValue if never set.
    ''' </summary>
    Private _mesFechamento As Date
    Public Property MesFechamento As Date
        Get
            Return _mesFechamento
        End Get
        Set(value As Date)
            _mesFechamento = value
        End Set
    End Property

    ''' <summary>
    ''' A Byte code, so only 0 through 255 fit. The meaning of each number is decided outside this
    ''' class.
    ''' </summary>
    Private _tipoPgto As Byte
    Public Property TipoPgto As Byte
        Get
            Return _tipoPgto
        End Get
        Set(value As Byte)
            _tipoPgto = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given with no scaling or bounds. The class does not fix whether 25 or 0.25 stands
    ''' for a quarter, and it accepts values above 100 or below 0.
    ''' </summary>
    Private _porcDistribuicaoSaldo As Double
    Public Property PorcDistribuicaoSaldo As Double
        Get
            Return _porcDistribuicaoSaldo
        End Get
        Set(value As Double)
            _porcDistribuicaoSaldo = value
        End Set
    End Property
End Class
