''' <summary>
''' Progress window of a command: lists the steps and errors its Executor reports while it runs.
''' </summary>
Public Class frmMensagemEventos
    Inherits Form

    ''' <summary>
    ''' WithEvents hooks the Handles methods below to whichever executor the Executor property is
    ''' set to, and unhooks the previous one.
    ''' </summary>
    Private WithEvents ExecutorValue As CmdExecutor
    Private ReadOnly lstMensagens As New ListBox

    Public Sub New()
        Text = "Atualizando módulos"
        Width = 600
        Height = 300
        lstMensagens.Dock = DockStyle.Fill
        lstMensagens.HorizontalScrollbar = True
        Controls.Add(lstMensagens)
    End Sub

    Public Property Executor() As CmdExecutor
        Get
            Return ExecutorValue
        End Get
        Set(ByVal value As CmdExecutor)
            ExecutorValue = value
        End Set
    End Property

    ''' <summary>
    ''' Each message also goes to the console. The list scrolls to its last line, and DoEvents
    ''' processes pending window messages so the line is drawn at once.
    ''' </summary>
    Private Sub MostrarMensagem(ByVal Mensagem As String)
        Console.WriteLine(Mensagem)
        lstMensagens.Items.Add(Mensagem)
        lstMensagens.TopIndex = lstMensagens.Items.Count - 1
        Application.DoEvents()
    End Sub

    Private Sub ExecutorValue_ExecutarAcao(ByVal Acao As String) Handles ExecutorValue.ExecutarAcao
        MostrarMensagem(Acao)
    End Sub

    ''' <summary>
    ''' Errors go into the same list with an "ERRO: " prefix.
    ''' </summary>
    Private Sub ExecutorValue_ErroAtualizandoArquivo(ByVal MensagemErro As String) Handles ExecutorValue.ErroAtualizandoArquivo
        MostrarMensagem("ERRO: " & MensagemErro)
    End Sub

    Public Sub FecharFormulario()
        Close()
    End Sub
End Class
