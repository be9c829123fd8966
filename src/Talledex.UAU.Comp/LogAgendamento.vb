' Records the run of a scheduled job in two forms: timestamped text lines in the Eventos buffer
' and structured events on an AgendamentoInfoUAULog record. The constructor that takes an
' InfoUAUAgendamento fills the record's header and logs the start. Callers add items and events
' during the run. FinalizandoExecucao then appends the text buffer to LogEventos.txt and inserts
' the record through RepositorioInfoUAULog. Each method catches its own exceptions and reports
' them to the Windows event log, and failures of that report are swallowed.
Imports System.Text
Imports System.IO
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports System.Reflection

Friend Class LogAgendamento
    ''' <summary>
    ''' The first AdicionarItem creates this buffer, and FinalizandoExecucao reads it. At least one
    ''' item must be added first; otherwise the file write fails inside the Try and the database
    ''' insert after it is skipped.
    ''' </summary>
    Private Eventos As StringBuilder
    Dim _Agend As New Repositorio.InfoUAUAgendamento
    Dim agenLog As New AgendamentoInfoUAULog

    ''' <summary>
    ''' Leaves agenLog without start time, name, machine or number, and leaves _Agend empty.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub

    Sub New(ByVal Agend As InfoUAUAgendamento, ByVal tipo As String)
        Try
            agenLog.dataHoraInicio = DateTime.Now
            agenLog.nomeAgendamento = Agend.Descr_Iagd
            agenLog.maquinaExecucao = System.Environment.MachineName
            agenLog.numeroAgendamento = Agend.Num_Iagd

            _Agend = Agend
            ' The record fields are filled before _Agend is assigned, so a failure part way leaves
            ' a partly filled record that is reported only to the event log.
            AdicionarItem("Iniciando Execução : " & _Agend.Num_Iagd & " - " & _Agend.Descr_Iagd & " - " & System.Environment.MachineName)
            AdicionarEvento(EnumStatusEvento.OK, "Iniciando Execução", tipo)
        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-New): " & ex.Message)
            Catch ex2 As Exception
                'Faz Nada
            End Try
        End Try

    End Sub

    Private Sub AdicionarItem(ByVal strItem As String)
        Try
            If IsNothing(Eventos) Then
                Eventos = New StringBuilder
            End If
            ' Each line gets a local timestamp in dd/MM/yyyy HH:mm:ss form and a trailing vbCrLf,
            ' so the buffer can be written as it is.
            Eventos.Append(Now.ToString("dd/MM/yyyy HH:mm:ss") & " - " & strItem & vbCrLf)
        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-AdicionarItem): " & ex.Message)
            Catch ex2 As Exception
                'Faz nada
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Adds another start line and event on top of the ones written by the constructor that takes
    ''' the schedule.
    ''' </summary>
    Sub IniciandoExecucao(ByVal tipo As String)
        Try
            AdicionarItem("Iniciando Execução : " & _Agend.Num_Iagd & "-" & _Agend.Descr_Iagd & System.Environment.MachineName)
            AdicionarEvento(EnumStatusEvento.OK, "Iniciando Execução", tipo)
        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-IniciandoExecucao): " & ex.Message)
            Catch ex2 As Exception
                'Faz nada
            End Try
        End Try

    End Sub

    Sub FinalizandoExecucao(ByVal Status As EnumStatusEvento, ByVal Exc As Exception, ByVal tipo As String)
        Dim CurAssembly As Assembly = Assembly.GetExecutingAssembly
        Try
            ' Only OK and Falhou add a closing line and event. Alerta or any other status adds
            ' neither, but the end time, file write and database insert below still happen.
            Select Case Status
                Case EnumStatusEvento.OK
                    AdicionarItem(EnumStatusEvento.OK, "Execução Finalizada : " & _Agend.Num_Iagd & "-" & _Agend.Descr_Iagd)
                    AdicionarEvento(EnumStatusEvento.OK, "Execução Finalizada", tipo)
                Case EnumStatusEvento.Falhou
                    Dim strErro As String = "Falha na execução: "
                    If Not IsNothing(Exc) Then
                        ' With an exception, its message and stack trace go into both the text
                        ' line and the event description.
                        strErro = strErro & vbCrLf & Exc.Message & vbCrLf & "Detalhes: " & Exc.StackTrace
                    End If
                    AdicionarItem(EnumStatusEvento.Falhou, strErro)
                    AdicionarEvento(EnumStatusEvento.Falhou, strErro, tipo)
            End Select
            agenLog.dataHoraFim = DateTime.Now


            Dim UAUBasePath As String = UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.InfoUAU)
            ' The backslash check keeps a separator between the folder from BuscaCaminhoUAUBD and
            ' "Log InfoUAU".
            If Not UAUBasePath.EndsWith("\") Then UAUBasePath = UAUBasePath & "\"
            UAUBasePath = UAUBasePath & "Log InfoUAU\LogEventos.txt"
            If Not Directory.Exists(Path.GetDirectoryName(UAUBasePath)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(UAUBasePath))
            End If

            ' The file is opened in append mode, so every run adds its block to the same file.
            ' WriteLine after the buffer's final vbCrLf leaves a blank line between runs.
            Using sw As New StreamWriter(UAUBasePath, True)
                sw.WriteLine(Eventos.ToString)
            End Using

            Dim interLog As New RepositorioInfoUAULog
            interLog.inserirLog(agenLog)


        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-FinalizandoExecucao) Erro ao gravar o log: " & ex.Message & "Detalhes: " & ex.StackTrace)
            Catch ex2 As Exception
                'Faz nada
            End Try
        End Try
    End Sub

    Sub FinalizandoExecucao(ByVal Status As EnumStatusEvento, ByVal tipo As String)
        Try
            Dim x As Exception = Nothing
            ' Passes no exception, so a Falhou status logs only "Falha na execução: " with no
            ' details.
            FinalizandoExecucao(Status, x, tipo)
        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-FinalizandoExecucao2) Erro ao gravar o log: " & ex.Message)
            Catch ex2 As Exception
                'Faz nada
            End Try
        End Try
    End Sub

    Public Sub AdicionarItem(ByVal Status As EnumStatusEvento, ByVal Descricao As String)
        Dim strPrefix As String = ""
        Try
            ' A status other than the three listed gets no prefix.
            If Status = EnumStatusEvento.OK Then
                strPrefix = "Ok - "
            ElseIf Status = EnumStatusEvento.Falhou Then
                strPrefix = "ERRO - "
            ElseIf Status = EnumStatusEvento.Alerta Then
                strPrefix = "ALERTA - "
            End If
            AdicionarItem(strPrefix & Descricao)
        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-AdicionarItem2): " & ex.Message)
            Catch ex2 As Exception
                'Faz nada
            End Try
        End Try
    End Sub

    Public Sub AdicionarEvento(ByVal Status As EnumStatusEvento, ByVal Descricao As String, ByVal tipo As String)
        Try
            ' The comparison is exact and case-sensitive, so only "SMS" and "Email" get a type and
            ' anything else is stored with an empty type. A Nothing tipo throws, is caught, and
            ' adds no event.
            If tipo.Equals("SMS") Then
                agenLog.eventos.Add(New AgendamentoEventoInfoUAULog(FiltroPesquisaLog.PorTipo.EnumTipoSMSEmail.SMS, Status, Descricao, DateTime.Now))
            ElseIf tipo.Equals("Email") Then
                agenLog.eventos.Add(New AgendamentoEventoInfoUAULog(FiltroPesquisaLog.PorTipo.EnumTipoSMSEmail.EMAIL, Status, Descricao, DateTime.Now))
            Else
                agenLog.eventos.Add(New AgendamentoEventoInfoUAULog("", Status, Descricao, DateTime.Now))
            End If
        Catch ex As Exception
            Try
                AdicionarLogEventosWindows("(LogAgendamento-AdicionarEvento): " & ex.Message)
            Catch ex2 As Exception
                'Faz nada
            End Try
        End Try
    End Sub

    Public Sub AdicionarLogEventosWindows(ByVal descricaoEvento As String)
        Try
            ' Creating an event source needs administrative rights. Any failure in this method is
            ' swallowed, so this method does not throw to its caller.
            If Not EventLog.SourceExists("InfoUau") Then
                EventLog.CreateEventSource("InfoUau", "Application")
            End If
            EventLog.WriteEntry("InfoUau", descricaoEvento, EventLogEntryType.Error)
        Catch ex As Exception
        End Try

    End Sub

End Class
