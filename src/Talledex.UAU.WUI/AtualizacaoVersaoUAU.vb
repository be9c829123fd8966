' Shows a pop-up that reports the progress of a UAU version update: a progress bar, elapsed and
' estimated remaining time, and a text log of messages. The caller drives it through the
' IUAUFormPopUpEvents members, calling Start to stamp the start time, SetProgressoMax, then
' AddProgresso and AddMensagem repeatedly, and Finish at the end. Two mutually exclusive panels
' switch between the progress view and a technical details view. While Executando is True the exit
' panel does not close the form. Either panel can be dragged with the left button to move the
' borderless window.
Imports DevExpress.XtraEditors
Public Class AtualizacaoVersaoUAU
    Implements IUAUFormPopUpEvents
    ''' <summary>
    ''' Drag state shared by the three mouse handlers; MouseDownX/Y hold the cursor position inside
    ''' the panel when the drag began.
    ''' </summary>
    Dim IsFormBeingDragged As Boolean = False
    Dim MouseDownX As Integer
    Dim MouseDownY As Integer
    ''' <summary>
    ''' Set only by Start; AddProgresso measures elapsed time from it, so Start must run before
    ''' progress is reported.
    ''' </summary>
    Private DataHoraInicio As DateTime
    Private enderecoNovidadesValue As String
    Private executandoValue As Boolean
    Public Sub New()
        InitializeComponent()

        Call MostrarVisao(Visao.Atualizacao)
        Me.txtResumo.Text = "Iniciando atualização..."
    End Sub
    Public WriteOnly Property Caption As String Implements IUAUFormPopUpEvents.Caption
        Set(ByVal value As String)
            Me.lblAtualizacaoVersao.Text = value
        End Set
    End Property
    ''' <summary>
    ''' When Nothing or empty, btnConhecerNovidades opens a fixed default address instead.
    ''' </summary>
    Public Property EnderecoNovidades As String
        Get
            Return enderecoNovidadesValue
        End Get
        Set(ByVal value As String)
            enderecoNovidadesValue = value
        End Set
    End Property
    ''' <summary>
    ''' pnlSairAtualizacao_Click refuses to close the form while this is True; Finish resets it to
    ''' False.
    ''' </summary>
    Public Property Executando As Boolean Implements IUAUFormPopUpEvents.Executando
        Get
            Return executandoValue
        End Get
        Set(ByVal value As Boolean)
            executandoValue = value
        End Set
    End Property
    Public Property FormatoPopUp As FormatPopUpEvents Implements IUAUFormPopUpEvents.FormatoPopUp
    Private Sub lnkCopiar_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopiar.LinkClicked
        Clipboard.Clear()
        ' Copies the whole accumulated log, including the initial line set in the constructor.
        Clipboard.SetText(txtResumo.Text)
    End Sub
    Private Sub lnkSairDetalhesTecnicos_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSairDetalhesTecnicos.LinkClicked
        Call MostrarVisao(Visao.Atualizacao)
    End Sub
    Private Enum Visao
        Atualizacao = 0
        DetalhesTecnicos = 1
    End Enum
    Private Sub MostrarVisao(visaoTela As Visao)
        Select Case visaoTela
            Case Visao.Atualizacao
                Me.pnlAtualizacaoVersao.Visible = True
                Me.pnlDetalhesTecnicos.Visible = False
            Case Visao.DetalhesTecnicos
                Me.pnlAtualizacaoVersao.Visible = False
                Me.pnlDetalhesTecnicos.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Disables the details link until Finish re-enables it, so the details view cannot be opened
    ''' mid-update.
    ''' </summary>
    Public Sub Start() Implements IUAUFormPopUpEvents.Start
        DataHoraInicio = Date.Now
        lnkDetalhesTecnicosAtualizacao.Enabled = False
    End Sub
    Public Sub SetProgressoMax(value As Integer) Implements IUAUFormPopUpEvents.SetProgressoMax
        Me.ProgressBarControl1.Properties.Maximum = value
    End Sub
    Public Sub AddProgresso(value As Integer) Implements IUAUFormPopUpEvents.AddProgresso
        Try
            Me.ProgressBarControl1.EditValue = value
            Me.ProgressBarControl1.Update()
            ' Example: Maximum 200, value 50, 5 minutes elapsed gives Porcentagem 25.
            Dim Porcentagem As Integer = Math.Round(Me.ProgressBarControl1.EditValue / Me.ProgressBarControl1.Properties.Maximum * 100, 0)
            Dim ts As TimeSpan = Date.Now.Subtract(DataHoraInicio)
            ' Only the hours, minutes and seconds of the span are formatted, so whole days are
            ' dropped.
            Me.lblTmpGasto.Text = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, ts.Hours, ts.Minutes, ts.Seconds).ToString("HH:mm:ss")
            ' No estimate is shown until more than 5% is done; with the example, Amostra is 50/5 =
            ' 10 units per minute, and the remaining time is 150/10 = 15 minutes.
            If Porcentagem > 5 Then
                Dim Amostra As Double = Me.ProgressBarControl1.EditValue / ts.TotalMinutes
                Dim TempoRestanteEmMinutos As Double = (Me.ProgressBarControl1.Properties.Maximum - Me.ProgressBarControl1.EditValue) / Amostra
                Dim ts2 As TimeSpan
                If value = Me.ProgressBarControl1.Properties.Maximum Then
                    ts2 = Date.Now.AddMinutes(TempoRestanteEmMinutos).Subtract(Date.Now)
                Else
                    ' Before completion, 0.8 minutes are added, so the example shows 00:15:48; at
                    ' the maximum value nothing is added.
                    ts2 = Date.Now.AddMinutes(TempoRestanteEmMinutos + 0.8).Subtract(Date.Now)
                End If
                Me.lblTmpRestante.Text = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, ts2.Hours, ts2.Minutes, ts2.Seconds).ToString("HH:mm:ss")
            End If
        Catch ex As Exception
        End Try

    End Sub
    Public Sub AddMensagem(texto As String) Implements IUAUFormPopUpEvents.AddMensagem
        ' Each message goes on a new line below the previous text.
        Me.txtResumo.Text = Me.txtResumo.Text + vbCrLf + texto
    End Sub
    ''' <summary>
    ''' Re-enables exit and the details link and shows the copy link; exit only closes because
    ''' Executando is cleared here.
    ''' </summary>
    Public Sub Finish() Implements IUAUFormPopUpEvents.Finish
        Me.Executando = False
        Me.lnkCopiar.Visible = True
        Me.pnlSairAtualizacao.Enabled = True
        lnkDetalhesTecnicosAtualizacao.Enabled = True
    End Sub

    Private Sub btnConhecerNovidades_Click(sender As System.Object, e As System.EventArgs) Handles btnConhecerNovidades.Click
        If String.IsNullOrEmpty(Me.EnderecoNovidades) Then
            System.Diagnostics.Process.Start("https://eventos.example/erp_uau_mapa_de_lucro_imobiliario")
        Else
            System.Diagnostics.Process.Start(Me.EnderecoNovidades)
        End If
    End Sub

    Private Sub lnkDetalhesTecnicosAtualizacao_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetalhesTecnicosAtualizacao.LinkClicked
        Call MostrarVisao(Visao.DetalhesTecnicos)
    End Sub

#Region "IUAUFormPopUp"
    ''' <summary>
    ''' A modal call blocks the caller until the form closes; otherwise the form shows and control
    ''' returns immediately.
    ''' </summary>
    Private Sub Show(ByVal formModal As Boolean) Implements IUAUFormPopUpEvents.Show
        If formModal Then
            Me.ShowDialog()
        Else
            MyBase.Show()
        End If
    End Sub

    Private Sub pnlSairAtualizacao_Click(sender As Object, e As EventArgs) Handles pnlSairAtualizacao.Click
        If Not Executando Then Me.Close()
    End Sub
    Private Sub Panel1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlDetalhesTecnicos.MouseDown, pnlAtualizacaoVersao.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then
            IsFormBeingDragged = True
            MouseDownX = e.X
            MouseDownY = e.Y
        End If
    End Sub

    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlAtualizacaoVersao.MouseUp, pnlDetalhesTecnicos.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            IsFormBeingDragged = False
        End If
    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlAtualizacaoVersao.MouseMove, pnlDetalhesTecnicos.MouseMove
        If IsFormBeingDragged Then
            Dim p As Point = New Point()
            ' Shifting the form by the cursor's movement keeps the grab point under the cursor,
            ' because the panel moves with the form.
            p.X = Me.Location.X + (e.X - MouseDownX)
            p.Y = Me.Location.Y + (e.Y - MouseDownY)
            Me.Location = p
            p = Nothing
        End If
    End Sub
#End Region

End Class
