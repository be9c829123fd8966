''' <summary>
''' Carries eight values as plain read/write properties, each backed by its own private field and
''' returned exactly as assigned, with no validation, conversion or state shared between them.
''' </summary>
Public Class DadosInsumoPL

    Private _empresa As Integer
    Public Property Empresa() As Integer
        Get
            Return _empresa
        End Get
        Set(ByVal Value As Integer)
            _empresa = Value
        End Set
    End Property

    ''' <summary>
    ''' Obra, like Item, Servico and Insumo, is a String, so it stays Nothing until assigned, while
    ''' the Integer properties start at 0.
    ''' </summary>
    Private _obra As String
    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal Value As String)
            _obra = Value
        End Set
    End Property

    ''' <summary>
    ''' Contrato and Produto are Integer, so a value held as text must be converted before it is
    ''' assigned here.
    ''' </summary>
    Private _contrato As Integer
    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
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

    Private _item As String
    Public Property Item() As String
        Get
            Return _item
        End Get
        Set(ByVal Value As String)
            _item = Value
        End Set
    End Property

    Private _servico As String
    Public Property Servico() As String
        Get
            Return _servico
        End Get
        Set(ByVal Value As String)
            _servico = Value
        End Set
    End Property

    Private _insumo As String
    Public Property Insumo() As String
        Get
            Return _insumo
        End Get
        Set(ByVal Value As String)
            _insumo = Value
        End Set
    End Property

    ''' <summary>
    ''' Mes keeps whatever Date it is given, day and time included, since nothing here truncates it
    ''' to the first of the month; if it is never set it is Date.MinValue.
    ''' </summary>
    Private _mes As Date
    Public Property Mes() As Date
        Get
            Return _mes
        End Get
        Set(ByVal Value As Date)
            _mes = Value
        End Set
    End Property
End Class
