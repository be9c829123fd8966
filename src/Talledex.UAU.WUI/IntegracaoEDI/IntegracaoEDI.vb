' Shows an EDI send status window on its own thread and later reports the outcome to it. Mostrar
' starts a thread that either creates the form and runs it as a modal dialog, or, if one already
' exists, resets its layout through Invoke. The ManualResetEvent _pronto is reset under the _trava
' lock while a form is pending. It is set from the form's Shown event or when the form closes, so
' Concluir can wait until the form is displayed before marshalling the result. Fechar closes the
' form on its own thread.
Imports Talledex.UAU.Comp.Utilitarios.Eventos
Namespace IntegracaoEDI
<ComClass()> _
Public Class IntegracaoEDI

    Private _frmIntegracaoEDi As frmEventosIntegracaoEDI

    ''' <summary>
    ''' Guards the check-and-set of _frmIntegracaoEDi and the resetting of _pronto across the
    ''' caller's thread and the dialog threads.
    ''' </summary>
    Private ReadOnly _trava As New Object

    ''' <summary>
    ''' Signalled once the form is shown, or when no form is on its way.
    ''' </summary>
    Private ReadOnly _pronto As New System.Threading.ManualResetEvent(True)

    Public Sub Mostrar(ByVal titulo As String)
        MostrarTela(titulo)
    End Sub

    Public Sub Concluir(ByVal status As Integer, ByVal mensagem As String)
        Try
            ' Blocks until Shown has fired or no form is pending, so the call is marshalled to a
            ' displayed form's thread.
            _pronto.WaitOne()
            ' The Integer status reaches the form's StatusEnvio parameter by implicit conversion.
            _frmIntegracaoEDi.Invoke(New MethodInvoker(Sub() _frmIntegracaoEDi.Concluir(status, mensagem)))
        Catch ex As Exception
            ' Any failure, including a form reference that is Nothing, ends in an attempt to close
            ' the window.
            Fechar()
        End Try
    End Sub

    Public Class Params
        Public titulo As String
    End Class

    Private Sub MostrarTela(ByVal titulo As String)
        Dim oParams As New Params

        oParams.titulo = If(titulo Is Nothing, "", titulo)

        SyncLock _trava
            ' Resetting before the thread starts means a Concluir made right after Mostrar waits,
            ' instead of finding the event still set.
            If _frmIntegracaoEDi Is Nothing Then _pronto.Reset()
        End SyncLock

        ' Each call gets its own thread, which becomes the UI thread of any dialog it creates.
        Dim oThread As New System.Threading.Thread(New System.Threading.ParameterizedThreadStart(AddressOf Mostra))
        oThread.Start(oParams)
    End Sub

    Private Sub Mostra(params As Object)
        Application.EnableVisualStyles()

        Dim oParams As Params = params

        Try
            Dim novo As Boolean = False
            ' Only a thread that finds no form creates one; later threads reuse the existing form.
            SyncLock _trava
                If _frmIntegracaoEDi Is Nothing Then
                    novo = True
                    _pronto.Reset()
                    _frmIntegracaoEDi = New frmEventosIntegracaoEDI()
                    ' Shown releases Concluir and any thread waiting to reuse this form.
                    AddHandler _frmIntegracaoEDi.Shown, Sub() _pronto.Set()
                End If
            End SyncLock

            If novo Then
                Try
                    If oParams.titulo.Trim <> "" Then
                        _frmIntegracaoEDi.Text = oParams.titulo
                    End If

                    ' Blocks this thread until the form closes.
                    _frmIntegracaoEDi.ShowDialog()
                Finally
                    ' Clearing the reference lets the next Mostrar build a new form, and setting
                    ' the event keeps waiters from blocking on a closed one.
                    SyncLock _trava
                        _frmIntegracaoEDi = Nothing
                        _pronto.Set()
                    End SyncLock
                End Try
            Else
                _pronto.WaitOne()
                _frmIntegracaoEDi.Invoke(New MethodInvoker(Sub()
                                                               _frmIntegracaoEDi.Iniciar()
                                                           End Sub))
            End If
        Catch ex As Exception
            ' Set before Fechar so no waiter stays blocked after a failure.
            _pronto.Set()
            Fechar()
        End Try
    End Sub

    Public Sub Fechar()
        Try
            ' Close runs only if some form of this type is open, and it runs on the form's own
            ' thread via Invoke.
            If (Application.OpenForms.OfType(Of frmEventosIntegracaoEDI).Any) Then
                _frmIntegracaoEDi.Invoke(New MethodInvoker(Sub() _frmIntegracaoEDi.Close()))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
