''' <summary>
''' Holds one entry of a scheduled run's log: which kind of SMS or email action it was, its status,
''' a text message and when it happened. It is the element type of AgendamentoInfoUAULog.eventos.
''' The parameterless constructor leaves every field at its default: enum zero, a Nothing message
''' and DateTime.MinValue. The four-argument constructor assigns through the properties, so any
''' logic later added to a setter also runs at construction.
''' </summary>
Public Class AgendamentoEventoInfoUAULog
    Private _tipoAcao As FiltroPesquisaLog.PorTipo.EnumTipoSMSEmail
    Private _status As Talledex.UAU.Comp.EnumStatusEvento
    Private _msgExecucao As String
    Private _dataHoraEvento As DateTime

    Public Sub New()

    End Sub
    Public Sub New(ByVal pTipoAcao As FiltroPesquisaLog.PorTipo.EnumTipoSMSEmail, ByVal pStatus As EnumStatusEvento, ByVal pMsg As String, ByVal pDataHoraEvento As DateTime)
        tipoAcao = pTipoAcao
        status = pStatus
        msgExecucao = pMsg
        dataHoraEvento = pDataHoraEvento

    End Sub

    Public Property tipoAcao() As FiltroPesquisaLog.PorTipo.EnumTipoSMSEmail
        Get
            Return _tipoAcao
        End Get
        Set(ByVal value As FiltroPesquisaLog.PorTipo.EnumTipoSMSEmail)
            _tipoAcao = value
        End Set
    End Property

    Public Property status() As EnumStatusEvento
        Get
            Return _status
        End Get
        Set(ByVal value As EnumStatusEvento)
            _status = value
        End Set
    End Property

    Public Property msgExecucao() As String
        Get
            Return _msgExecucao
        End Get
        Set(ByVal value As String)
            _msgExecucao = value
        End Set
    End Property

    Public Property dataHoraEvento() As DateTime
        Get
            Return _dataHoraEvento
        End Get
        Set(ByVal value As DateTime)
            _dataHoraEvento = value
        End Set
    End Property

End Class
