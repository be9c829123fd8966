' A pop-up window that reports a long-running job. Start stamps the machine, user and start time
' and shows the loading indicator. SetProgressoMax and AddProgresso drive the bar, the percentage
' and the estimated end time, while AddMensagem appends lines to the summary list. Finish ends the
' run. FormatoPopUp chooses between execution controls (the progress panel) and listing controls
' (the copy and close buttons), and decides whether Finish closes the window. While Executando is
' true, format changes are ignored and closing is cancelled.
Imports System.Windows.Forms

Public Class UAUPopUpEventsForms

    Public Sub New()
        ' Esta chamada é exigida pelo designer.
        InitializeComponent()

        ' Adicione quaisquer inicializações após a chamada InitializeComponent().
        FormatoPopUp = FormatPopUpEvents.InformacaoDeExecucao
        Carregando.Visible = False
    End Sub

    Private Sub btnCopiar_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click
        ' Joins every summary line with line breaks so the clipboard receives the whole list; an
        ' empty list skips the clipboard entirely, leaving its contents untouched.
        Dim strResult As String = String.Join(vbNewLine, lbResumo.Items.Cast(Of String).ToArray())
        If String.IsNullOrEmpty(strResult) = False Then
            Clipboard.Clear()
            Clipboard.SetText(strResult)
        End If
    End Sub

    Private FormatoPopUpValue As FormatPopUpEvents
    Public Property FormatoPopUp As FormatPopUpEvents
        Set(value As FormatPopUpEvents)

            ' While a run is in progress the new format is ignored, and the stored value only
            ' changes inside this branch.
            If Not Me.Executando Then

                'Primeiro setamos tudo para atributos de execucao
                btnCopiar.Visible = False
                btnFechar.Visible = False
                Me.MaximizeBox = False
                pnlProgresso.Visible = True
                lblPorcent.Text = String.Empty

                'em seguida setamos para escrita caso seja esta.
                If value = FormatPopUpEvents.EscritaComListagem Then
                    btnCopiar.Visible = True
                    btnFechar.Visible = True
                    pnlProgresso.Visible = False
                    Me.MaximizeBox = True
                End If

                FormatoPopUpValue = value
            End If

        End Set
        Get
            Return FormatoPopUpValue
        End Get
    End Property

    Public Property Executando As Boolean

    Public WriteOnly Property Caption As String
        Set(value As String)
            lblCaption.Text = value
        End Set
    End Property

    Private DataHoraInicio As DateTime

    Public Sub Start()
        lblCaption.BackColor = Color.AliceBlue
        lblComputador.Text = Environment.MachineName
        DataHoraInicio = DateTime.Now
        lblData.Text = DataHoraInicio.ToString("dd/MM/yyyy")
        lblInicio.Text = DataHoraInicio.ToString("HH:mm:ss")
        lblPorcent.Text = "000 %"
        lblFinal.Text = "Aguardando"
        lblUsuario.Text = Environment.UserName
        btnCopiar.Visible = False
        btnFechar.Visible = False
        Carregando.Visible = True
    End Sub

    Public Sub SetProgressoMax(value As Integer)
        pbProgresso.Maximum = value
    End Sub

    Public Sub AddProgresso(value As Integer)

        ' Values above the maximum are clamped; any exception in the block below, such as a value
        ' under the minimum, is swallowed by the empty Catch.
        If value > pbProgresso.Maximum Then value = pbProgresso.Maximum

        Try
            pbProgresso.Value = value

            'Tratar porcentagem
            Dim purePorc As Double = value / pbProgresso.Maximum * 100
            ' Math.Round yields a Double that is converted implicitly, so 33.33 becomes 33 and is
            ' shown as "033 %".
            Dim porcent As Integer = Math.Round(purePorc, 0)
            lblPorcent.Text = porcent.ToString("000") & " %"

            'Tratar Prediçao execução 
            Dim tempoPassado As TimeSpan = DateTime.Now.Subtract(DataHoraInicio)
            ' The estimate waits until above 5 percent. For example, 20 of 100 units after 2
            ' minutes is 10 per minute, and 80 remaining gives 8 minutes, so the end time is now
            ' plus 8.8 minutes.
            If porcent > 5 Then
                Dim unidadesPorMinuto As Double = pbProgresso.Value / tempoPassado.TotalMinutes
                Dim unidadesRestantes As Double = (pbProgresso.Maximum - pbProgresso.Value)
                Dim minutosPrevistos As Double = unidadesRestantes / unidadesPorMinuto
                lblFinal.Text = DateTime.Now.AddMinutes(minutosPrevistos + 0.8).ToString("HH:mm:ss")
            End If

        Catch
        End Try
    End Sub

    Public Sub AddMensagem(texto As String)
        lbResumo.Items.Add(texto)
        ' Selecting the last item keeps the newest message in view.
        lbResumo.SelectedIndex = lbResumo.Items.Count - 1
    End Sub

    Public Sub Finish()
        Executando = False
        lblCaption.BackColor = Color.LightYellow
        btnCopiar.Visible = True
        btnFechar.Visible = True
        Carregando.Visible = False


        ' Executando is already false here, so the Closing handler lets this close proceed; other
        ' formats stay open with the end time and a reset bar.
        If Me.FormatoPopUp = FormatPopUpEvents.EscritaComListagem Then
            MyBase.Close()
        Else
            lblFinal.Text = DateTime.Now.ToString("HH:mm:ss")
            pbProgresso.Value = 0
        End If

    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        MyBase.Close()
    End Sub

    Private Sub UAUPopUpEventsForms_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cancelling here means the window cannot close until Executando is cleared, as Finish
        ' does.
        If Executando Then
            e.Cancel = True
        End If
    End Sub
End Class
