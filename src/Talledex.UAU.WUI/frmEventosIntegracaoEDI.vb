' Status window for sending a purchase order by cloud and by e-mail. Iniciar puts it in a waiting
' layout, with the progress bar shown, both result rows and the event box hidden, and a compact
' size. Concluir then hides the progress bar and shows both rows. It picks "success" or "failure"
' icons from imlGeral and failure texts according to StatusEnvio, and it shows any non-blank
' message in txtEventos. Closing disposes the form, and Escape closes it.
Imports System.ComponentModel
Imports System.Drawing.Design
Public Class frmEventosIntegracaoEDI

    ''' <summary>
    ''' Concluir maps each value to a display. 0 and -1 show only the e-mail row, as success and
    ''' failure. 1 is cloud success with e-mail failure, 2 is both success, 3 is e-mail success with
    ''' cloud failure, and -2 is both failure.
    ''' </summary>
    Public Enum StatusEnvio
        EnviadoEmailDireto = 0
        EnviadoArquivoSomente = 1
        EnviadoArquivoEEmail = 2
        EnviadoEmailEArquivoFalha = 3
        FalhaEnvioEmail = -1
        FalhaEnvioOCEEmail = -2
    End Enum

    Private _EnviarArquivo As Boolean
    Public Property EnviarArquivo() As Boolean
        Get
            Return _EnviarArquivo
        End Get
        Set(value As Boolean)
            _EnviarArquivo = value
        End Set
    End Property

    Private Sub frmEventosIntegracaoEDI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Dim workingArea
            Iniciar()
            ' Uses the screen containing the form's current location and places the form one
            ' form-width right of that screen's working-area left edge, 100 pixels down. For
            ' example, a left edge of 0 and a width of 525 give X = 525.
            workingArea = Screen.FromPoint(Me.Location)
            Me.Location = New Point((workingArea.WorkingArea.left) + Me.Width, 100)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Iniciar()
        Try
            ' Keeps the window above others while the send is in progress.
            Me.TopMost = True
            EnableDisableControls(False)
            lblEventos.Visible = False
            txtEventos.Visible = False
            pbIntegracaoEDI.Visible = True
            ' Restores the e-mail row below the cloud row, along with the success texts, because a
            ' reused form may still hold the layout and failure texts set by Concluir.
            picEmail.Top = 44
            lblEmail.Top = 48
            lblNuvem.Text = "Ordem de compra enviada com sucesso"
            lblEmail.Text = "Cópia da ordem de compra enviada por e-mail aos envolvidos"
            Me.Size = New Size(525, 125)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Concluir(ByVal status As StatusEnvio, ByVal mensagem As String)
        Try
            ' Both rows become visible first, and CentralizarEventoEmail hides the cloud row again
            ' for statuses 0 and -1.
            EnableDisableControls(True)
            pbIntegracaoEDI.Visible = False

            Select Case status
                ' Shared case for statuses where the e-mail succeeded. Status 0 moves the e-mail
                ' row up alone, while 3 keeps the cloud row and marks it failed.
                Case StatusEnvio.EnviadoEmailDireto, StatusEnvio.EnviadoEmailEArquivoFalha
                    If status = StatusEnvio.EnviadoEmailDireto Then
                        CentralizarEventoEmail()
                    Else
                        picNuvem.Image = imlGeral.Images("failure")
                        lblNuvem.Text = "Falha ao enviar ordem de compra via nuvem"
                    End If

                    picEmail.Image = imlGeral.Images("success")
                ' Cloud send succeeded but e-mail failed, so only the e-mail text is replaced.
                Case StatusEnvio.EnviadoArquivoSomente
                    picNuvem.Image = imlGeral.Images("success")
                    picEmail.Image = imlGeral.Images("failure")
                    lblEmail.Text = "Falha ao enviar cópia da ordem de compra enviada por e-mail aos envolvidos"
                Case StatusEnvio.EnviadoArquivoEEmail
                    picNuvem.Image = imlGeral.Images("success")
                    picEmail.Image = imlGeral.Images("success")
                Case StatusEnvio.FalhaEnvioOCEEmail
                    picNuvem.Image = imlGeral.Images("failure")
                    picEmail.Image = imlGeral.Images("failure")
                    lblNuvem.Text = "Falha ao enviar ordem de compra via nuvem"
                    lblEmail.Text = "Falha ao enviar cópia da ordem de compra enviada por e-mail aos envolvidos"
                Case StatusEnvio.FalhaEnvioEmail
                    CentralizarEventoEmail()

                    picEmail.Image = imlGeral.Images("failure")
                    lblEmail.Text = "Falha ao enviar cópia da ordem de compra enviada por e-mail aos envolvidos"
            End Select

            ' A blank or whitespace-only message leaves the event label and box hidden, as Iniciar
            ' set them.
            If mensagem.Trim <> "" Then
                lblEventos.Visible = True
                txtEventos.Visible = True
                txtEventos.Text = mensagem
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Moves the e-mail row up to 26/28 and hides the cloud row, for statuses that report on e-mail
    ''' only.
    ''' </summary>
    Private Sub CentralizarEventoEmail()
        picEmail.Top = 26
        lblEmail.Top = 28
        picNuvem.Visible = False
        lblNuvem.Visible = False
    End Sub

    Private Sub frmEventosIntegracaoEDI_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Disposes as it closes. IntegracaoEDI then clears its reference, so the next Mostrar
        ' builds a new instance.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shows or hides the cloud and e-mail rows together.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal state As Boolean)
        Try
            picNuvem.Visible = state
            lblNuvem.Visible = state

            picEmail.Visible = state
            lblEmail.Visible = state
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub frmEventosIntegracaoEDI_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the window just as Fechar would, which ends the dialog thread's
        ' ShowDialog.
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub
End Class
