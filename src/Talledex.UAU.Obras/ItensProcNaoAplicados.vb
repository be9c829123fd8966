''' <summary>
''' Holds one process item set against a planning line: company, work, product, contract, item,
''' service and input codes, a month, the process's input code and number, a quantity, a price, a
''' price with additions and discounts, a realized composition price, and two integer codes. It
''' stores exactly what callers assign, and no amount is derived from another.
''' </summary>
Public Class ItensProcNaoAplicados

    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    ''' <summary>
    ''' A full Date, or Date.MinValue if never set.
    ''' </summary>
    Private _mesPl As Date
    ''' <summary>
    ''' Independent of _insumoPl; the two input codes may differ, and nothing compares them.
    ''' </summary>
    Private _insumoProc As String
    Private _numeroProc As Integer
    ''' <summary>
    ''' No total is kept, so callers multiply themselves, e.g. 4 × 2.75 = 11.00, which is exact in
    ''' Decimal.
    ''' </summary>
    Private _quantidade As Decimal
    Private _preco As Decimal
    ''' <summary>
    ''' Preco and PrecoAcresDesc are separate fields, and setting one never updates the other. A
    ''' caller that changes the base price must also refresh the adjusted one if it wants them in
    ''' step.
    ''' </summary>
    Private _precoAcresDesc As Decimal
    Private _compPrecoReal As Decimal
    Private _g1g2 As Integer
    ''' <summary>
    ''' An Integer code with no range check; it defaults to 0.
    ''' </summary>
    Private _tipo As Integer

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
            _empresa = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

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

    Public Property InsumoPl As String
        Get
            Return _insumoPl
        End Get
        Set(value As String)
            _insumoPl = value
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

    Public Property InsumoProc As String
        Get
            Return _insumoProc
        End Get
        Set(value As String)
            _insumoProc = value
        End Set
    End Property

    Public Property NumeroProc As Integer
        Get
            Return _numeroProc
        End Get
        Set(value As Integer)
            _numeroProc = value
        End Set
    End Property

    Public Property Quantidade As Decimal
        Get
            Return _quantidade
        End Get
        Set(value As Decimal)
            _quantidade = value
        End Set
    End Property

    Public Property Preco As Decimal
        Get
            Return _preco
        End Get
        Set(value As Decimal)
            _preco = value
        End Set
    End Property

    Public Property PrecoAcresDesc As Decimal
        Get
            Return _precoAcresDesc
        End Get
        Set(value As Decimal)
            _precoAcresDesc = value
        End Set
    End Property

    Public Property CompPrecoReal As Decimal
        Get
            Return _compPrecoReal
        End Get
        Set(value As Decimal)
            _compPrecoReal = value
        End Set
    End Property

    Public Property G1G2 As Integer
        Get
            Return _g1g2
        End Get
        Set(value As Integer)
            _g1g2 = value
        End Set
    End Property

    Public Property Tipo As Integer
        Get
            Return _tipo
        End Get
        Set(value As Integer)
            _tipo = value
        End Set
    End Property

End Class
