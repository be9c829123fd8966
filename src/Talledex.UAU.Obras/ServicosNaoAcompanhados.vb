''' <summary>
''' Holds one service line keyed by product, contract, item and service codes, with its month, a
''' Double service quantity and an integer ProdEquiq code, all stored and returned unchanged.
''' </summary>
Public Class ServicosNaoAcompanhados

    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    ''' <summary>
    ''' A full Date, so unset months read Date.MinValue.
    ''' </summary>
    Private _mesPl As Date
    ''' <summary>
    ''' A Double, unlike the Decimal quantities in the process item classes, so moving values
    ''' between them converts type.
    ''' </summary>
    Private _qtdeServico As Double
    ''' <summary>
    ''' ProdEquiq stays 0 until set and is not checked against any list of codes.
    ''' </summary>
    Private _prodEquiq As Integer

    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property ItemPl As String
        Get
            Return _itemPl
        End Get
        Set(value As String)
            _itemPl = value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Public Property MesPl As Date
        Get
            Return _mesPl
        End Get
        Set(value As Date)
            _mesPl = value
        End Set
    End Property

    Public Property QtdeServico As Double
        Get
            Return _qtdeServico
        End Get
        Set(value As Double)
            _qtdeServico = value
        End Set
    End Property

    Public Property ProdEquiq As Integer
        Get
            Return _prodEquiq
        End Get
        Set(value As Integer)
            _prodEquiq = value
        End Set
    End Property

End Class
