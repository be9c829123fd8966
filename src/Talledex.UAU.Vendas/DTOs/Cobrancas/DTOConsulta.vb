' Carries the parameters of a query behind IDTOConsulta for COM callers: a bank, company and
' charge pattern, a TxId or chave, a start and end date, a query type, a status text, a webhook
' address and where the processing comes from. Each property only stores and returns its field. No
' property is checked or derived from another, so the class accepts any combination. Whatever
' reads IDTOConsulta must decide which fields a given TipoConsulta needs.
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Cobranca.Services.Modelos

Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTOConsulta
    Implements IDTOConsulta

    Private _codigoBanco As Integer
    Public Property CodigoBanco As Integer Implements IDTOConsulta.CodigoBanco
        Get
            Return _codigoBanco
        End Get
        Set(value As Integer)
            _codigoBanco = value
        End Set
    End Property

    Private _txId As String
    Public Property TxId As String Implements IDTOConsulta.TxId
        Get
            Return _txId
        End Get
        Set(value As String)
            _txId = value
        End Set
    End Property

    ''' <summary>
    ''' Inicio and Termino default to Date.MinValue when not set, and nothing here checks that
    ''' Inicio comes before Termino, so a reversed range passes through unchanged.
    ''' </summary>
    Private _inicio As Date
    Public Property Inicio As Date Implements IDTOConsulta.Inicio
        Get
            Return _inicio
        End Get
        Set(value As Date)
            _inicio = value
        End Set
    End Property

    Private _termino As Date
    Public Property Termino As Date Implements IDTOConsulta.Termino
        Get
            Return _termino
        End Get
        Set(value As Date)
            _termino = value
        End Set
    End Property

    ''' <summary>
    ''' TipoConsulta is a plain Integer with no range check here, so any value, including 0 when
    ''' unset, reaches the reader of IDTOConsulta.
    ''' </summary>
    Private _tipoConsulta As Integer
    Public Property TipoConsulta As Integer Implements IDTOConsulta.TipoConsulta
        Get
            Return _tipoConsulta
        End Get
        Set(value As Integer)
            _tipoConsulta = value
        End Set
    End Property

    Private _codigoEmpresa As Integer
    Public Property CodigoEmpresa As Integer Implements IDTOConsulta.CodigoEmpresa
        Get
            Return _codigoEmpresa
        End Get
        Set(value As Integer)
            _codigoEmpresa = value
        End Set
    End Property

    Private _codigoPadraoCobranca As Integer
    Public Property CodigoPadraoCobranca As Integer Implements IDTOConsulta.CodigoPadraoCobranca
        Get
            Return _codigoPadraoCobranca
        End Get
        Set(value As Integer)
            _codigoPadraoCobranca = value
        End Set
    End Property

    ''' <summary>
    ''' chave, Status and webHookUrl are strings that start as Nothing, so a reader must treat
    ''' Nothing and an empty string as possible distinct inputs.
    ''' </summary>
    Private _chave As String
    Public Property chave As String Implements IDTOConsulta.chave
        Get
            Return _chave
        End Get
        Set(value As String)
            _chave = value
        End Set
    End Property

    Private _status As String
    Public Property Status As String Implements IDTOConsulta.Status
        Get
            Return _status
        End Get
        Set(value As String)
            _status = value
        End Set
    End Property

    Private _webhookUrl As String
    Public Property webHookUrl As String Implements IDTOConsulta.webHookUrl
        Get
            Return _webhookUrl
        End Get
        Set(value As String)
            _webhookUrl = value
        End Set
    End Property

    ''' <summary>
    ''' An unset LocalOrigemProcessamento holds the enum value 0, whatever member that maps to,
    ''' because enums start at their zero value.
    ''' </summary>
    Private _enLocalOrigemProcessamento As EnLocalOrigemProcessamento
    Public Property LocalOrigemProcessamento As EnLocalOrigemProcessamento Implements IDTOConsulta.LocalOrigemProcessamento
        Get
            Return _enLocalOrigemProcessamento
        End Get
        Set(value As EnLocalOrigemProcessamento)
            _enLocalOrigemProcessamento = value
        End Set
    End Property
End Class
End Namespace
