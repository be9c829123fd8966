''' <summary>
''' Writes CmdExecutor notifications to the Windows Application event log under the "GerModulosUAU"
''' source, with file-update errors as Error entries and actions as Information entries. Nothing is
''' logged until Executor is assigned.
''' </summary>
Public Class PublicadorLogEventos

    WithEvents _Executor As CmdExecutor
    Public Property Executor() As CmdExecutor
        Get
            Return _Executor
        End Get
        Set(ByVal value As CmdExecutor)
            ' Because the field is WithEvents, assigning moves both handlers to the new executor,
            ' and assigning Nothing stops logging.
            _Executor = value
        End Set
    End Property

    Private _erros As String

    Private Sub _Executor_ErroAtualizandoArquivo(ByVal MensagemErro As String) Handles _Executor.ErroAtualizandoArquivo
        ' The source is registered on first use; creating it needs administrative rights.
        If Not EventLog.SourceExists("GerModulosUAU") Then
            EventLog.CreateEventSource("GerModulosUAU", "Application")
        End If
        EventLog.WriteEntry("GerModulosUAU", MensagemErro, EventLogEntryType.Error)
    End Sub

    Private Sub Executor_ExecutarAcao(ByVal Acao As String) Handles _Executor.ExecutarAcao
        If Not EventLog.SourceExists("GerModulosUAU") Then
            EventLog.CreateEventSource("GerModulosUAU", "Application")
        End If
        EventLog.WriteEntry("GerModulosUAU", Acao, EventLogEntryType.Information)
    End Sub
End Class
