''' <summary>
''' Holds one order item tied to a planning line: the line's keys and two month dates, the order's
''' input code, number and item, quantities, a price, a destination month, a second input code, a
''' quote number, payment-condition and supplier codes, and a text field. Quantities and price are
''' Decimal, unlike the Double amounts in several sibling classes. Base-ten values such as 0.1 are
''' therefore kept exactly, and arithmetic that exceeds the range throws OverflowException. Every
''' property passes its field straight through, with no validation and no derived value.
''' </summary>
Public Class ItensPedidosFechamento
    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    ''' <summary>
    ''' The three month fields, _mesPl, _mesPlSaldo and _mesPlDest, each default to Date.MinValue
    ''' and are never copied into one another, so a caller must set each one it relies on.
    ''' </summary>
    Private _mesPl As Date
    Private _mesPlSaldo As Date
    ''' <summary>
    ''' _insumoPed and _insumoCins are stored independently of _insumoPl, and nothing here ties them
    ''' to the planning line's input code.
    ''' </summary>
    Private _insumoPed As String
    Private _numeroPed As Integer
    Private _itemPed As Integer
    ''' <summary>
    ''' A zero or negative quantity is accepted as is.
    ''' </summary>
    Private _qtdePed As Decimal
    ''' <summary>
    ''' An Integer code held as given; its allowed values are not checked here.
    ''' </summary>
    Private _g1g2 As Integer
    Private _qtdeServ As Decimal
    Private _prodEquip As Integer
    ''' <summary>
    ''' No line total is stored, so a caller wanting one multiplies quantity by price itself, e.g. 3
    ''' × 12.50 = 37.50 in Decimal with no rounding error.
    ''' </summary>
    Private _precoIns As Decimal
    Private _mesPlDest As Date
    Private _insumoCins As String
    ''' <summary>
    ''' The quote, payment-condition and supplier numbers are Integer and default to 0, so an unset
    ''' value cannot be told apart from a real code 0.
    ''' </summary>
    Private _numeroCot As Integer
    Private _condicaoPg As Integer
    Private _codigoForn As Integer
    ''' <summary>
    ''' The only text field besides the key and input codes; it is Nothing until set.
    ''' </summary>
    Private _cap As String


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

    Public Property MesPlSaldo As Date
        Get
            Return _mesPlSaldo
        End Get
        Set(value As Date)
            _mesPlSaldo = value
        End Set
    End Property

    Public Property InsumoPed As String
        Get
            Return _insumoPed
        End Get
        Set(value As String)
            _insumoPed = value
        End Set
    End Property

    Public Property NumeroPed As Integer
        Get
            Return _numeroPed
        End Get
        Set(value As Integer)
            _numeroPed = value
        End Set
    End Property

    Public Property ItemPed As Integer
        Get
            Return _itemPed
        End Get
        Set(value As Integer)
            _itemPed = value
        End Set
    End Property

    Public Property QtdePed As Decimal
        Get
            Return _qtdePed
        End Get
        Set(value As Decimal)
            _qtdePed = value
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

    Public Property QtdeServ As Decimal
        Get
            Return _qtdeServ
        End Get
        Set(value As Decimal)
            _qtdeServ = value
        End Set
    End Property

    Public Property ProdEquip As Integer
        Get
            Return _prodEquip
        End Get
        Set(value As Integer)
            _prodEquip = value
        End Set
    End Property

    Public Property PrecoIns As Decimal
        Get
            Return _precoIns
        End Get
        Set(value As Decimal)
            _precoIns = value
        End Set
    End Property

    Public Property MesPlDest As Date
        Get
            Return _mesPlDest
        End Get
        Set(value As Date)
            _mesPlDest = value
        End Set
    End Property

    Public Property InsumoCins As String
        Get
            Return _insumoCins
        End Get
        Set(value As String)
            _insumoCins = value
        End Set
    End Property

    Public Property NumeroCot As Integer
        Get
            Return _numeroCot
        End Get
        Set(value As Integer)
            _numeroCot = value
        End Set
    End Property

    Public Property CondicaoPg As Integer
        Get
            Return _condicaoPg
        End Get
        Set(value As Integer)
            _condicaoPg = value
        End Set
    End Property

    Public Property CodigoForn As Integer
        Get
            Return _codigoForn
        End Get
        Set(value As Integer)
            _codigoForn = value
        End Set
    End Property

    Public Property Cap As String
        Get
            Return _cap
        End Get
        Set(value As String)
            _cap = value
        End Set
    End Property
End Class
