' Shows a release-news web page to the logged-in user in a modal form and records that the user
' has seen it. CarregarNovidades sets the shared manager and news item, then opens the dialog only
' if the internet, the news URL and its site all check out. The Shown event loads the page.
' Fechar, triggered by the page's close request or the Escape key, records the view and closes the
' form, so it depends on the news item CarregarNovidades set.
Imports System.Windows.Forms
Imports Talledex.UAU.visao
Imports System.Web
Imports DevExpress.XtraEditors
Public Class frmNovidadesUAU


    Private Shared gerenciadora As Global.Talledex.UAU.Comp.GerNovidadesValtevo
    Private Shared f As frmNovidadesUAU
    Private Shared novidade As Global.Talledex.UAU.Repositorio.NovidadeVersaoValtevoInfo
    Private usrUsuarioLogado As String

    Public Sub Fechar()

        Dim nova = New Talledex.UAU.Repositorio.NovidadeVersaoValtevoUsuarioInfo
        nova.NumTarefa_nvau = novidade.NumTarefa_nva
        nova.UsrCad_nvau = usrUsuarioLogado
        nova.DataCad_nvau = Date.Now

        ' The view is sent remotely only outside a test database; either way the record is then
        ' flagged as synchronized, stored, and removed from the pending list for this screen.
        If Not CObj(New Talledex.UAU.Comp.GerRegistro()).VerificarTipoBancoTeste() Then
            Call gerenciadora.EnviarUsuariosNovidadesValtevo(nova)
        End If
        nova.SincronizadoSuporteNet_nvau = True
        Call gerenciadora.VincularUsuarioNovidadeVisualizada(nova)
        Call gerenciadora.RemoverDaLista(nova.UsrCad_nvau, novidade.FrmNovidade_nva)
        Close()
        Dispose()


    End Sub

    Private Sub MontarHTML()
        Try
            Dim link As String = novidade.LinkNovidade_nva


            Me.WebBrowser.AllowNavigation = False
            Me.WebBrowser.Navigate(link)
            ' Page scripts can reach this form's public members through window.external, which
            ' lets the page ask the form to close.
            WebBrowser.ObjectForScripting = Me
            Me.WebBrowser.AllowNavigation = True
            Me.WebBrowser.WebBrowserShortcutsEnabled = False
            Me.WebBrowser.ScriptErrorsSuppressed = True


        Catch ex As Exception

        End Try

    End Sub

    Public Function CarregarNovidades(ByVal controladora As NovidadesVersao.ViewNovidadeVersao) As Boolean
        Try
            gerenciadora = New Global.Talledex.UAU.Comp.GerNovidadesValtevo
            usrUsuarioLogado = controladora.Usuario


            If Not Global.Talledex.UAU.Comp.MetodosGerais.VerificaConexaoInternet() Then
                Return False
            End If

            gerenciadora.PreencherListaNovidades(controladora.Usuario, controladora.InfoPesquisaNovidades.Tela, controladora.InfoPesquisaNovidades.NumeroModulo, controladora.InfoPesquisaNovidades.VersaoAtualModulo)
            novidade = gerenciadora.RetornaLinkNovidade(controladora.Usuario, controladora.InfoPesquisaNovidades.Tela)


            ' Short-circuiting checks the URL's format before trying to reach its site, and an
            ' empty result skips both checks.
            If novidade IsNot Nothing AndAlso
               Talledex.UAU.Comp.MetodosGerais.VerificarURLValida(novidade.LinkNovidade_nva) AndAlso
               Talledex.UAU.Comp.MetodosGerais.VerificaConexaoInternetSite(novidade.LinkNovidade_nva) Then

                ' Blocks until Fechar closes the form; True means a news item was shown.
                Me.ShowDialog()
                Return True

            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub frmNovidadesUAU_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MontarHTML()
    End Sub

    Private Sub UauWebBrowser1_WBWantsToClose() Handles WebBrowser.WBWantsToClose
        Fechar()
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser.DocumentCompleted
        ' Attached on every completed load so each new document's body forwards key presses.
        AddHandler WebBrowser.Document.Body.KeyDown, AddressOf WebBrowser1_KeyDown

    End Sub

    Private Sub WebBrowser1_KeyDown(sender As Object, e As HtmlElementEventArgs)
        ' Key code 27 is Escape, which closes the form just as the page's own close request does.
        If e.KeyPressedCode = 27 Then
            Fechar()
        End If
    End Sub

End Class
