' Writes errors and warnings to the Windows Application event log under a source that defaults to
' "Sistema UAU", creating the source first when it does not exist. Both methods wrap all their
' work in Try blocks with empty Catch clauses, so a logging failure never reaches the caller.
Imports System.Text

Public Class RegistrarLogEventos
    Public Shared Sub GravarLogWindows(ex As Exception, Optional identificador As String = "Sistema UAU")
        Dim texto As StringBuilder = New StringBuilder()
        Try
            ' Gathers the message and stack trace of the exception and then of each inner
            ' exception, separated by a line holding a single space. If building this text fails,
            ' texto becomes Nothing and nothing is logged.
            texto.AppendLine(ex.Message)
            texto.AppendLine(ex.StackTrace)
            Dim InEx = ex.InnerException
            While InEx IsNot Nothing
                texto.AppendLine(" ")
                texto.AppendLine(InEx.Message)
                texto.AppendLine(InEx.StackTrace)
                InEx = InEx.InnerException
            End While
        Catch
            texto = Nothing
        End Try

        Try
            If texto IsNot Nothing Then
                ' Creating an event source needs administrative rights on Windows. If creation
                ' fails, the empty Catch below drops the entry.
                If Not Diagnostics.EventLog.SourceExists(identificador) Then
                    Diagnostics.EventLog.CreateEventSource(identificador, "Application")
                End If
                ' The current process id is written as the entry's event ID.
                Diagnostics.EventLog.WriteEntry(identificador, texto.ToString(),
                                                Diagnostics.EventLogEntryType.Error,
                                                Process.GetCurrentProcess.Id)
            End If
        Catch
        End Try
    End Sub

    Public Shared Sub GravarAtencaoWindows(texto As String, Optional identificador As String = "Sistema UAU")
        Try
            ' Null or empty text is skipped, so no blank warning entries are written.
            If Not String.IsNullOrEmpty(texto) Then
                If Not Diagnostics.EventLog.SourceExists(identificador) Then
                    Diagnostics.EventLog.CreateEventSource(identificador, "Application")
                End If
                Diagnostics.EventLog.WriteEntry(identificador, texto,
                                                Diagnostics.EventLogEntryType.Warning,
                                                Process.GetCurrentProcess.Id)
            End If
        Catch
        End Try
    End Sub

End Class
