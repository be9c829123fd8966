''' <summary>
''' Holds a set of settable values in one object: a user, three permission and month flags, company,
''' obra, process, contract, product, service and item identifiers, a month date, event message and
''' origin texts, a FechandoMes flag, a return message and an automatic-closing permission flag.
''' Each property only reads or writes its own private field, with no validation, no defaults and no
''' checks across fields. Until a caller sets them, strings are Nothing, Booleans False, numbers 0,
''' and Mes is the default Date. The caller must fill in every value its consumer needs before
''' handing the object over.
''' </summary>
Public Class ParamExclusaoFechamentoMes
    Private _Usuario As String

    Private _ValidarPermissao As Boolean
    Private _BuscarMes As Boolean

    Private _AlterarMesPl As Boolean

    Private _Empresa As Short
    Private _Obra As String
    Private _Processo As Integer
    Private _Contrato As Integer
    Private _Produto As Integer
    Private _Servico As String
    Private _Item As String

    Private _Mes As Date

    Private _MensagemEvento As String
    Private _OrigemEV As String


    Private _FechandoMes As Boolean

    Private _MensagemRetorno As String
    Private _ValidarPermFechamentoAutomatico As Boolean

    Public Property Usuario() As String
        Get
            Return _Usuario
        End Get
        Set(ByVal value As String)
            _Usuario = value
        End Set
    End Property

    Public Property ValidarPermissao() As Boolean
        Get
            Return _ValidarPermissao
        End Get
        Set(ByVal value As Boolean)
            _ValidarPermissao = value
        End Set
    End Property

    Public Property BuscarMes() As Boolean
        Get
            Return _BuscarMes
        End Get
        Set(ByVal value As Boolean)
            _BuscarMes = value
        End Set
    End Property

    Public Property AlterarMesPl() As Boolean
        Get
            Return _AlterarMesPl
        End Get
        Set(ByVal value As Boolean)
            _AlterarMesPl = value
        End Set
    End Property

    Public Property Empresa() As Short
        Get
            Return _Empresa
        End Get
        Set(ByVal value As Short)
            _Empresa = value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Return _Obra
        End Get
        Set(ByVal value As String)
            _Obra = value
        End Set
    End Property

    Public Property Processo() As Integer
        Get
            Return _Processo
        End Get
        Set(ByVal value As Integer)
            _Processo = value
        End Set
    End Property

    Public Property Contrato() As Integer
        Get
            Return _Contrato
        End Get
        Set(ByVal value As Integer)
            _Contrato = value
        End Set
    End Property

    Public Property Produto() As Integer
        Get
            Return _Produto
        End Get
        Set(ByVal value As Integer)
            _Produto = value
        End Set
    End Property

    Public Property Servico() As String
        Get
            Return _Servico
        End Get
        Set(ByVal value As String)
            _Servico = value
        End Set
    End Property

    Public Property Item() As String
        Get
            Return _Item
        End Get
        Set(ByVal value As String)
            _Item = value
        End Set
    End Property

    Public Property Mes() As Date
        Get
            Return _Mes
        End Get
        Set(ByVal value As Date)
            _Mes = value
        End Set
    End Property


    Public Property MensagemEvento() As String
        Get
            Return _MensagemEvento
        End Get
        Set(ByVal value As String)
            _MensagemEvento = value
        End Set
    End Property

    Public Property OrigemEV() As String
        Get
            Return _OrigemEV
        End Get
        Set(ByVal value As String)
            _OrigemEV = value
        End Set
    End Property

    Public Property FechandoMes() As Boolean
        Get
            Return _FechandoMes
        End Get
        Set(ByVal value As Boolean)
            _FechandoMes = value
        End Set
    End Property

    Public Property MensagemRetorno() As String
        Get
            Return _MensagemRetorno
        End Get
        Set(ByVal value As String)
            _MensagemRetorno = value
        End Set
    End Property
    Public Property ValidarPermFechamentoAutomatico() As Boolean
        Get
            Return _ValidarPermFechamentoAutomatico
        End Get
        Set(ByVal value As Boolean)
            _ValidarPermFechamentoAutomatico = value
        End Set
    End Property

End Class
