''' <summary>
''' Mutable record for one parcel, with each lower-case property a direct wrapper over its private
''' field and no checks. The values are independent of one another: valorReajustado is not computed
''' from valorParcela, and dataOrdenacao is a separate date from dataVencimento and dataVenda. Unset
''' dates read as Date.MinValue, and unset numbers read as 0.
''' </summary>
Public Class ParcelaVp

    Private _numVenda As Integer

    Public Property numVenda() As Integer
        Get
            Return _numVenda
        End Get
        Set(ByVal Value As Integer)
            _numVenda = Value
        End Set
    End Property

    Private _dataVenda As Date

    Public Property dataVenda() As Date
        Get
            Return _dataVenda
        End Get
        Set(ByVal Value As Date)
            _dataVenda = Value
        End Set
    End Property

    ''' <summary>
    ''' A Double, so fractional quantities such as 2.5 are kept.
    ''' </summary>
    Private _qtdeProduto As Double

    Public Property qtdeProduto() As Double
        Get
            Return _qtdeProduto
        End Get
        Set(ByVal Value As Double)
            _qtdeProduto = Value
        End Set
    End Property

    Private _tipoParcela As String

    Public Property tipoParcela() As String
        Get
            Return _tipoParcela
        End Get
        Set(ByVal Value As String)
            _tipoParcela = Value
        End Set
    End Property

    Private _numParcela As Integer

    Public Property numParcela() As Integer
        Get
            Return _numParcela
        End Get
        Set(ByVal Value As Integer)
            _numParcela = Value
        End Set
    End Property

    Private _dataVencimento As Date

    Public Property dataVencimento() As Date
        Get
            Return _dataVencimento
        End Get
        Set(ByVal Value As Date)
            _dataVencimento = Value
        End Set
    End Property

    Private _valorParcela As Double

    Public Property valorParcela() As Double
        Get
            Return _valorParcela
        End Get
        Set(ByVal Value As Double)
            _valorParcela = Value
        End Set
    End Property

    ''' <summary>
    ''' Double arithmetic is binary, so sums of these amounts can drift slightly; for example, 0.1 +
    ''' 0.2 gives 0.30000000000000004.
    ''' </summary>
    Private _valorReajustado As Double

    Public Property valorReajustado() As Double
        Get
            Return _valorReajustado
        End Get
        Set(ByVal Value As Double)
            _valorReajustado = Value
        End Set
    End Property

    ''' <summary>
    ''' Left at Date.MinValue when never set, so such rows come before every real date in an
    ''' ascending sort.
    ''' </summary>
    Private _dataOrdenacao As Date

    Public Property dataOrdenacao() As Date
        Get
            Return _dataOrdenacao
        End Get
        Set(ByVal Value As Date)
            _dataOrdenacao = Value
        End Set
    End Property

End Class
