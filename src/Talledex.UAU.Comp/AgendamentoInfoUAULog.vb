''' <summary>
''' Holds the header of one scheduled run (number, name, start and end time, machine) plus its
''' ordered list of AgendamentoEventoInfoUAULog entries. The constructor creates an empty list so
''' callers can Add entries straight away. The eventos setter can replace that list, including with
''' Nothing, after which Add would fail. Start and end default to DateTime.MinValue until set, and
''' nothing checks that the end follows the start or that the number is positive.
''' </summary>
Public Class AgendamentoInfoUAULog
    Private _numeroAgendamento As Integer
    Private _nomeAgendamento As String
    Private _dataHoraInicio As DateTime
    Private _dataHoraFim As DateTime
    Private _maquinaExecucao As String
    Private _eventos As List(Of AgendamentoEventoInfoUAULog)

    Public Sub New()
        eventos = New List(Of AgendamentoEventoInfoUAULog)
    End Sub

    Public Property numeroAgendamento() As Integer
        Get
            Return _numeroAgendamento
        End Get
        Set(ByVal value As Integer)
            _numeroAgendamento = value
        End Set
    End Property

    Public Property nomeAgendamento() As String
        Get
            Return _nomeAgendamento
        End Get
        Set(ByVal value As String)
            _nomeAgendamento = value
        End Set
    End Property

    Public Property dataHoraInicio() As DateTime
        Get
            Return _dataHoraInicio
        End Get
        Set(ByVal value As DateTime)
            _dataHoraInicio = value
        End Set
    End Property

    Public Property dataHoraFim() As DateTime
        Get
            Return _dataHoraFim
        End Get
        Set(ByVal value As DateTime)
            _dataHoraFim = value
        End Set
    End Property

    Public Property maquinaExecucao() As String
        Get
            Return _maquinaExecucao
        End Get
        Set(ByVal value As String)
            _maquinaExecucao = value
        End Set
    End Property

    Public Property eventos() As List(Of AgendamentoEventoInfoUAULog)
        Get
            Return _eventos
        End Get
        Set(ByVal value As List(Of AgendamentoEventoInfoUAULog))
            _eventos = value
        End Set
    End Property


End Class
