' Shows version news as HTML in a modal window with an embedded browser. CarregarNovidades stores
' the controller and opens the dialog. Load then places the window against the right edge of the
' screen, and Shown sets the title from the critical-only flag before filtering and rendering.
' Rendering sets ObjectForScripting to the form, so page script can reach its public members, such
' as RegistrarNovidadeVersaoUsuario, which records the item and re-renders. Every navigation
' except about:blank is cancelled, and only http or https links open in the external browser.
Imports Talledex.UAU.WUI.NovidadesVersao
Imports Talledex.UAU.WUI.Infra

<System.Runtime.InteropServices.ComVisible(True)> Public Class FrmNovidadesVersaoSimplificado
    Private Controler As ViewNovidadeVersao
    Private _top As Integer
    Public Sub New()

        ' O Visual Studio requer esta chamada.
        InitializeComponent()

    End Sub
    Private Sub WebBrowser_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser.Navigating
        ' Assigning DocumentText loads about:blank, so that load is let through. Any other
        ' navigation is cancelled to keep the news page in place, and schemes other than http or
        ' https are dropped.
        If e.Url.ToString() <> "about:blank" Then
            e.Cancel = True
            If e.Url.IsAbsoluteUri AndAlso (e.Url.Scheme = Uri.UriSchemeHttp OrElse e.Url.Scheme = Uri.UriSchemeHttps) Then
                Process.Start(e.Url.ToString())
            End If
        End If

    End Sub


    Private Sub FrmNovidades_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Controler.InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas = True Then
            Me.Text = "Atualizações críticas disponíveis"
        Else
            Me.Text = "Novidades das versões"
        End If

        AplicarFiltroDaTela()
    End Sub

    Public Sub CarregarNovidades(ByVal cONTROLADOR As ViewNovidadeVersao)
        ' Controler must be set before ShowDialog, because the Load and Shown handlers read it.
        ' ShowDialog blocks until the form closes.
        Controler = cONTROLADOR
        Me.ShowDialog()
    End Sub
    Public Property FormTop As Integer
        Get
            Return _top
        End Get
        Set(ByVal value As Integer)
            _top = value
        End Set
    End Property



    Private Sub AplicarFiltroDaTela()
        Controler.FiltrarNovidades(Controler.InfoPesquisaNovidades.VersaoAtualModulo, "", False)
        MontarHTML()
    End Sub
    Private Sub MontarHTML()
        Dim html As String
        Try
            html = Controler.MontarHTML()
        Catch ex As Exception
            html = "Não foi possível montar a lista de novidades"
        End Try
        WebBrowser.AllowNavigation = True
        WebBrowser.DocumentText = html
        WebBrowser.ObjectForScripting = Me

        lblQtdeNovidades.Text = String.Format("Total de novidades: {0}", Controler.QtdeNovidades)

    End Sub

    Private Sub FrmNovidadesVersaoSimplificado_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Public Sub RegistrarNovidadeVersaoUsuario(ByVal numeroVersao As String, ByVal numeroTarefa As Long)
        Try
            ' The form stays disabled during registration and refresh, and Finally re-enables it
            ' even when the exception propagates.
            Me.Enabled = False
            Controler.RegistrarNovidadeVersaoUsuario(numeroVersao, numeroTarefa)
            AplicarFiltroDaTela()
        Catch ex As Exception
            Throw
        Finally
            Me.Enabled = True
        End Try
    End Sub

    Private Sub FrmNovidadesVersaoSimplificado_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim telaAtual As Object = Screen.FromPoint(Me.Location)
        ' With a working area whose right edge is at 1920 and a width of 400, X becomes 1520. Y
        ' comes from the controller's FormTop.
        Me.Location = New Point(telaAtual.WorkingArea.Right - Me.Width, Controler.FormTop)
    End Sub
End Class
