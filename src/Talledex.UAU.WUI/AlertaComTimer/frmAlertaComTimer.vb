Namespace AlertaComTimer
''' <summary>
''' Formulário para exibir mensagem em uma caixa de dialogo com timer.
''' </summary>
''' <remarks></remarks>
Public Class frmAlertaComTimer

    ''' <summary>
    ''' Tempo para utilizar no timer.
    ''' </summary>
    ''' <remarks></remarks>
    Private _tempo As Integer

    ''' <summary>
    ''' Mensagem para o usuário.
    ''' </summary>
    ''' <remarks></remarks>
    Private _msg As String

    ''' <summary>
    ''' Rótulo do botão.
    ''' </summary>
    ''' <remarks></remarks>
    Private _botaoRotulo As String

    ''' <summary>
    ''' Resultado que será retornado.
    ''' </summary>
    ''' <remarks></remarks>
    Private _resultado As Int16

    ''' <summary>
    ''' Unset or non-positive values fall back to defaults before anything is shown, so the
    ''' countdown always starts above zero and the button always has a caption.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Faz com que o formulário possa ser alterado por processos sem estar dentro de seu loop principal
        Control.CheckForIllegalCrossThreadCalls = False

        ' Configura o tempo default, caso ele não tenha sido instanciado 
        If _tempo <= 0 Then
            ' With no Tempo set, or a zero or negative one, the form closes itself after 10 ticks
            ' of one second.
            _tempo = 10
        End If

        ' Inicializa o Resultado que será enviado para o ponto de chamada do formulário.
        _resultado = 0

        ' Labels para o botão
        If Trim(_botaoRotulo) = "" Then
            ' Trim of Nothing returns an empty string, so a label that was never set also falls
            ' back to "OK".
            _botaoRotulo = "OK"
        End If

        ' Inicializa os elementos visuais do formulário
        pbTempo.Minimum = 0
        pbTempo.Value = pbTempo.Minimum
        lblMensagem.Text = _msg
        lblTempo.Text = _tempo
        btnBotao.Text = _botaoRotulo
        ' Maximum equals the number of seconds, so the bar is full when the countdown reaches
        ' zero. For example, 10 seconds gives ten steps of one tenth each.
        pbTempo.Maximum = _tempo
        ' The hidden AutoSize label holds the button text so that Organiza_Objetos can size the
        ' button from its measured width.
        lblBotaoLargura.Text = _botaoRotulo

        ' Organiza os objetos no Form.
        Organiza_Objetos()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBotao.Click
        ' 1 means the user closed the form with the button. If the timer runs out, the value stays
        ' 0.
        _resultado = 1
        Me.Close()
        Dispose()
    End Sub

    ''' <summary>
    ''' Resultado que deve ser retornado para o ponto de chamada do formulário
    ''' </summary>
    ''' <value>1 0 Botão clicado, e 0 para botão não clicado no tempo determinado.</value>
    ''' <returns>1 0 Botão clicado, e 0 para botão não clicado no tempo determinado.</returns>
    ''' <remarks></remarks>
    ReadOnly Property Resultado() As Int16
        Get
            Return _resultado
        End Get
    End Property

    ''' <summary>
    ''' Carrega o tempo de travamento da tela
    ''' </summary>
    ''' <remarks></remarks>
    WriteOnly Property Tempo() As Int32
        Set(ByVal value As Int32)
            _tempo = value
        End Set
    End Property

    ''' <summary>
    ''' Mensagem que será exibidada na tela.
    ''' </summary>
    ''' <remarks></remarks>
    WriteOnly Property Mensagem() As String
        Set(ByVal value As String)
            _msg = value
        End Set
    End Property

    ''' <summary>
    ''' Rótulo para o botão de fechamento de tela.
    ''' </summary>
    ''' <remarks></remarks>
    WriteOnly Property botaoRotulo() As String
        Set(ByVal value As String)
            _botaoRotulo = value
        End Set
    End Property

    ''' <summary>
    ''' Organiza os objetos no formulário.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Organiza_Objetos()

        ' Organiza o botão
        If lblBotaoLargura.Width + 15 < 40 Then
            btnBotao.Width = 40
        Else
            ' The button is the text width plus 15 pixels, and never narrower than 40. For
            ' example, a 60-pixel caption gives a 75-pixel button.
            btnBotao.Width = lblBotaoLargura.Width + 15
        End If

        ' Organiza os objetos
        If lblMensagem.Width > btnBotao.Width Then
            ' The form is never narrower than 250. Wider content gets 24 extra pixels of margin.
            If lblMensagem.Width > 250 Then
                Me.Width = lblMensagem.Width + 24
            Else
                Me.Width = 250
            End If
        Else
            If btnBotao.Width > 250 Then
                Me.Width = btnBotao.Width + 24
            Else
                Me.Width = 250
            End If
        End If

        ' Organiza as posições verticais da janela
        pbTempo.Width = Me.Width - 30

        ' Finaliza realizando o centro dos eixos na tela.
        Centraliza_Objetos(lblMensagem, 18)
        ' Each control is placed 20 pixels below the final position of the one above, so these
        ' calls must keep this order.
        Centraliza_Objetos(lblTempo, lblMensagem.Top + lblMensagem.Height + 20)
        Centraliza_Objetos(pbTempo, lblTempo.Top + lblTempo.Height + 20)
        Centraliza_Objetos(btnBotao, pbTempo.Top + pbTempo.Height + 20)
        Me.Height = btnBotao.Top + btnBotao.Height + 20 + 20
    End Sub

    ''' <summary>
    ''' Centraliza os objetos na tela.
    ''' </summary>
    ''' <param name="poObjeto">Objeto a ser centralizado.</param>
    ''' <param name="pnPosicaoVertical">Posição vertical.</param>
    ''' <remarks>Utilizado para objetos que alteram seus tamanhos.</remarks>
    Private Sub Centraliza_Objetos(ByVal poObjeto As Object, ByVal pnPosicaoVertical As Long)
        Dim lnPosicaoHorizontal As Long

        ' Centraliza o objeto informado
        lnPosicaoHorizontal = CLng(Me.Width / 2) - CLng(poObjeto.Width / 2)
        poObjeto.Top = pnPosicaoVertical
        poObjeto.Left = lnPosicaoHorizontal
        poObjeto.Refresh()
        Me.Refresh()
    End Sub

    Private Sub Timer1_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _tempo -= 1
        lblTempo.Text = _tempo
        ' ProgressBar rejects a Value above Maximum, so the bar stops at full.
        If pbTempo.Value < pbTempo.Maximum Then
            pbTempo.Value += 1
        End If

        ' The countdown decrements by one from a positive start, so it reaches exactly zero once.
        If _tempo = 0 Then
            Me.Close()
            Dispose()
        End If
        Me.Refresh()
    End Sub
End Class
End Namespace
