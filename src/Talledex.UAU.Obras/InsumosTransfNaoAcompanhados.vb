''' <summary>
''' Holds one input line keyed by company, work, product, contract, item, service, input code and
''' month, with two quantities, a price, a second company code, realized and balance prices, three
''' further amounts and an integer count. No amount is derived inside the class. Each is set and
''' read back exactly as the caller supplies it, so any relation between them, such as quantity
''' times price, is computed by the code that fills the object.
''' </summary>
Public Class InsumosTransfNaoAcompanhados

    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    ''' <summary>
    ''' An unset month holds Date.MinValue, which sorts before every real month.
    ''' </summary>
    Private _mesPl As Date
    Private _qtdeIns As Double
    ''' <summary>
    ''' QtdeIns and QtdeOrigIns are kept side by side and never synchronised, so updating one leaves
    ''' the other as it was.
    ''' </summary>
    Private _qtdeOrigIns As Double
    ''' <summary>
    ''' The price is a Double, while ItensPedidosFechamento uses Decimal, so moving values between
    ''' them converts type, and a Double cannot hold a value such as 0.1 exactly.
    ''' </summary>
    Private _precoIns As Double
    ''' <summary>
    ''' This second company field is separate from _empresa; both start at 0, and neither setter
    ''' touches the other.
    ''' </summary>
    Private _empresaI As Integer
    Private _precoRealizado As Double
    Private _precoSaldo As Double
    ''' <summary>
    ''' The adjustment, comp and reversal amounts are plain Doubles that accept any sign, and
    ''' nothing here adds them into a total.
    ''' </summary>
    Private _valorAjuste As Double
    Private _valorComp As Double
    Private _valorEstorno As Double
    ''' <summary>
    ''' An Integer that starts at 0 and changes only through its own setter.
    ''' </summary>
    Private _anexos As Integer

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

    Public Property QtdeIns As Double
        Get
            Return _qtdeIns
        End Get
        Set(value As Double)
            _qtdeIns = value
        End Set
    End Property

    Public Property QtdeOrigIns As Double
        Get
            Return _qtdeOrigIns
        End Get
        Set(value As Double)
            _qtdeOrigIns = value
        End Set
    End Property

    Public Property PrecoIns As Double
        Get
            Return _precoIns
        End Get
        Set(value As Double)
            _precoIns = value
        End Set
    End Property

    Public Property EmpresaI As Integer
        Get
            Return _empresaI
        End Get
        Set(value As Integer)
            _empresaI = value
        End Set
    End Property

    Public Property PrecoRealizado As Double
        Get
            Return _precoRealizado
        End Get
        Set(value As Double)
            _precoRealizado = value
        End Set
    End Property

    Public Property PrecoSaldo As Double
        Get
            Return _precoSaldo
        End Get
        Set(value As Double)
            _precoSaldo = value
        End Set
    End Property

    Public Property ValorAjuste As Double
        Get
            Return _valorAjuste
        End Get
        Set(value As Double)
            _valorAjuste = value
        End Set
    End Property

    Public Property ValorComp As Double
        Get
            Return _valorComp
        End Get
        Set(value As Double)
            _valorComp = value
        End Set
    End Property

    Public Property ValorEstorno As Double
        Get
            Return _valorEstorno
        End Get
        Set(value As Double)
            _valorEstorno = value
        End Set
    End Property

    Public Property Anexos As Integer
        Get
            Return _anexos
        End Get
        Set(value As Integer)
            _anexos = value
        End Set
    End Property

End Class
