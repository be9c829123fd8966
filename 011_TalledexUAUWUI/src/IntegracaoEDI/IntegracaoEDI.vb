Imports Talledex.UAU.Comp.Utilitarios.Eventos
Namespace IntegracaoEDI
<ComClass()> _
Public Class IntegracaoEDI

    ''' <summary>
    ''' This form is created and shown on its own thread. Calls from other threads go through
    ''' Invoke.
    ''' </summary>
    Private _frmIntegracaoEDi As frmEventosIntegracaoEDI

    Public Sub Mostrar(ByVal titulo As String)
        MostrarTela(titulo)
    End Sub

    Public Sub Concluir(ByVal status As Integer, ByVal mensagem As String)
        Try
            ' If the form was never created or is already gone, the call throws, and the popup is
            ' closed instead.
            _frmIntegracaoEDi.Invoke(New MethodInvoker(Sub() _frmIntegracaoEDi.Concluir(status, mensagem)))
        Catch ex As Exception
            Fechar()
        End Try
    End Sub

    Public Class Params
        Public titulo As String
    End Class

    Private Sub MostrarTela(ByVal titulo As String)
        Dim oParams As New Params

        ' Nothing becomes an empty string so the Trim call in Mostra cannot throw.
        oParams.titulo = If(titulo Is Nothing, "", titulo)

        ' ShowDialog blocks, so it runs on a new thread and Mostrar returns at once.
        Dim oThread As New System.Threading.Thread(New System.Threading.ParameterizedThreadStart(AddressOf Mostra))
        oThread.Start(oParams)
    End Sub

    Private Sub Mostra(params As Object)
        Application.EnableVisualStyles()

        Dim oParams As Params = params

        Try
            ' Only one popup is kept. When one is already open, it is reset through Iniciar
            ' instead of opening a second.
            If (Not Application.OpenForms.OfType(Of frmEventosIntegracaoEDI).Any) Then
                _frmIntegracaoEDi = New frmEventosIntegracaoEDI()

                If oParams.titulo.Trim <> "" Then
                    _frmIntegracaoEDi.Text = oParams.titulo
                End If

                _frmIntegracaoEDi.ShowDialog()
            Else
                _frmIntegracaoEDi.Invoke(New MethodInvoker(Sub()
                                                               _frmIntegracaoEDi.Iniciar()
                                                           End Sub))
            End If
        Catch ex As Exception
            Fechar()
        End Try
    End Sub

    Public Sub Fechar()
        Try
            If (Application.OpenForms.OfType(Of frmEventosIntegracaoEDI).Any) Then
                _frmIntegracaoEDi.Invoke(New MethodInvoker(Sub() _frmIntegracaoEDi.Close()))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
End Namespace
