' Holds one row read from a cronograma import sheet: the raw cell texts as Strings, a numeric
' quantity, the row number, a period flag, and an import status with its message. The properties
' only store and return their fields, so any parsing of Qtde into QtdeFormart and any setting of
' Status and Mensagem happen in the caller. A new instance starts with Status Analise, ImpPeriodo
' Vazio, NumLinha and QtdeFormart at 0, and every String as Nothing.
Option Strict Off
Option Explicit On

<ComClass()> Public Class PlanilhaImportacaoCronograma

    ''' <summary>
    ''' Vazio is 0, so an ImpPeriodo that was never assigned reads as Vazio rather than Sim or Nao.
    ''' </summary>
    Public Enum enumImportarPeriodo
        Vazio = 0
        Sim = 1
        Nao = 2
    End Enum

    ''' <summary>
    ''' Analise is 0 and is therefore the default Status; changing these numeric values changes the
    ''' numbers that any caller stores or compares.
    ''' </summary>
    Public Enum enumStatusImportacao
        Analise = 0
        Importar = 1
        Nao_Importar = 2
        Erro = 3
    End Enum

    Private _empresa As String
    Private _obra As String
    Private _orcamento As String
    Private _item As String
    Private _servico As String
    Private _tipoQtde As String
    Private _periodo As String
    ''' <summary>
    ''' The raw text here and the Double in _qtdeFormat are separate fields; assigning one never
    ''' updates the other.
    ''' </summary>
    Private _qtde As String
    Private _qtdeFormat As Double


    Private _status As enumStatusImportacao
    Private _mensagem As String

    Private _numLinha As Integer

    Private _impPeriodo As enumImportarPeriodo

    Public Property Empresa() As String
        Get
            Return _empresa
        End Get
        Set(ByVal value As String)
            _empresa = value
        End Set
    End Property

    Public Property Obra() As String
        Get
            Return _obra
        End Get
        Set(ByVal value As String)
            _obra = value
        End Set
    End Property

    Public Property Orcamento() As String
        Get
            Return _orcamento
        End Get
        Set(ByVal value As String)
            _orcamento = value
        End Set
    End Property

    Public Property Item() As String
        Get
            Return _item
        End Get
        Set(ByVal value As String)
            _item = value
        End Set
    End Property

    Public Property Servico() As String
        Get
            Return _servico
        End Get
        Set(ByVal value As String)
            _servico = value
        End Set
    End Property

    Public Property TipoQtde() As String
        Get
            Return _tipoQtde
        End Get
        Set(ByVal value As String)
            _tipoQtde = value
        End Set
    End Property

    Public Property Periodo() As String
        Get
            Return _periodo
        End Get
        Set(ByVal value As String)
            _periodo = value
        End Set
    End Property

    Public Property Qtde() As String
        Get
            Return _qtde
        End Get
        Set(ByVal value As String)
            _qtde = value
        End Set
    End Property

    ''' <summary>
    ''' The public name is QtdeFormart while the field is _qtdeFormat, and callers must use the
    ''' property name as written.
    ''' </summary>
    Public Property QtdeFormart() As Double
        Get
            Return _qtdeFormat
        End Get
        Set(ByVal value As Double)
            _qtdeFormat = value
        End Set
    End Property

    Public Property Status() As enumStatusImportacao
        Get
            Return _status
        End Get
        Set(ByVal value As enumStatusImportacao)
            _status = value
        End Set
    End Property

    ''' <summary>
    ''' This is independent of Status: setting Status to Erro leaves Mensagem unchanged, so the
    ''' caller sets both.
    ''' </summary>
    Public Property Mensagem() As String
        Get
            Return _mensagem
        End Get
        Set(ByVal value As String)
            _mensagem = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given; nothing here fixes whether row numbers count from 0 or from 1.
    ''' </summary>
    Public Property NumLinha() As Integer
        Get
            Return _numLinha
        End Get
        Set(ByVal value As Integer)
            _numLinha = value
        End Set
    End Property

    Public Property ImpPeriodo() As enumImportarPeriodo
        Get
            Return _impPeriodo
        End Get
        Set(ByVal value As enumImportarPeriodo)
            _impPeriodo = value
        End Set
    End Property

End Class
