' Shows the release notes of the module's versions in a modal window, with a version tree beside
' an HTML list. CarregarNovidades takes the controller, builds the tree and opens the dialog. On
' Shown, the labels are filled from the controller's search info and the first filter runs. After
' that, tree selection, filter text and the critical-only checkbox all call the controller to
' filter again and rebuild the HTML. Link clicks inside the page are cancelled and passed to the
' system.
Namespace NovidadesVersao
Public Class frmNovidadesVersao
    Dim newPropertyValue As DataTable
    Dim Controler As ViewNovidadeVersao
    ''' <summary>
    ''' Must run before the form appears, because every handler dereferences Controler. The tree is
    ''' built before ShowDialog so that ExistemVersoesMaisnovas, which CarregarTreeView sets, is
    ''' already known when Shown reads it.
    ''' </summary>
    Sub CarregarNovidades(cONTROLADOR As ViewNovidadeVersao)
        Me.Controler = cONTROLADOR
        CarregarTreeView()
        Me.tvwVersao.Select()
        Me.ShowDialog()
    End Sub
    Private Sub AplicarFiltroDaTela()
        ' Version nodes carry their version string in Tag. The root "Todas as versões" node has no
        ' Tag, so selecting it passes Nothing.
        Controler.FiltrarNovidades(tvwVersao.SelectedNode.Tag, txtFiltro.Text, chkApenasCriticas.Checked)
        MontarHTML()
    End Sub
    Private Sub MontarHTML()
        Dim html As String

        Try
            html = Controler.MontarHTML
        Catch ex As Exception
            ' Any failure while building the HTML shows this fixed message instead of the list.
            html = "Não foi possível montar a lista de novidades"
        End Try
        ' Navigation is turned on before the HTML is loaded, so the content load and later
        ' link clicks in the page reach WebBrowser1_Navigating.
        Me.WebBrowser1.AllowNavigation = True
        Me.WebBrowser1.DocumentText = html

    End Sub
    Private Sub CarregarTreeView()

        tvwVersao.Nodes.Clear()

        Dim TopNode = New TreeNode("Todas as versões")

        Dim VersaoAtual As String = ""
        If Controler.DTNovidades IsNot Nothing AndAlso Controler.DTNovidades.Rows.Count > 0 Then
            ' Only Unchanged rows are used, sorted ascending by version, so equal versions sit
            ' next to each other.
            Dim leistte As New DataView(Controler.DTNovidades, "", "Versao_NvV", DataViewRowState.Unchanged)

            ' Walking from the end lists the newest version first.
            For i As Int16 = leistte.Count - 1 To 0 Step -1
                ' Each version is added only once: for sorted rows "1.0","1.0","1.1", the loop
                ' adds "1.1", then "1.0", and skips the second "1.0".
                If VersaoAtual <> leistte.Item(i).Item("Versao_NvV") Then
                    VersaoAtual = leistte.Item(i).Item("Versao_NvV")
                    TopNode.Nodes.Add(VersaoAtual, VersaoAtual)
                    TopNode.Nodes(VersaoAtual).Tag = VersaoAtual
                    If VersaoAtual = Controler.InfoPesquisaNovidades.VersaoAtualModulo Then
                        TopNode.Nodes(VersaoAtual).ForeColor = Color.Orange
                        TopNode.Nodes(VersaoAtual).ToolTipText = "Você está usando essa versão atualmente!"
                    ElseIf VersaoAtual > Controler.InfoPesquisaNovidades.VersaoAtualModulo Then
                        TopNode.Nodes(VersaoAtual).ToolTipText = "Atenção! Seu módulo está desatualizado." & Chr(13) & Chr(10) & "Você ainda não possui as novidades desta versão."
                        TopNode.Nodes(VersaoAtual).ForeColor = Color.Gray
                        Controler.InfoPesquisaNovidades.ExistemVersoesMaisnovas = True
                    Else
                        TopNode.Nodes(VersaoAtual).ToolTipText = "Você já possui essa atualização!"

                    End If
                End If
            Next

        End If
        ' The tree stays hidden while it is filled, so the selection below does not trigger
        ' AfterSelect filtering; callers filter afterwards.
        tvwVersao.BeginUpdate()
        tvwVersao.Visible = False
        tvwVersao.Nodes.Add(TopNode)
        tvwVersao.ExpandAll()

        ' Nodes are keyed by version. When the installed version has no node, the lookup gives
        ' Nothing and the root is selected instead.
        tvwVersao.SelectedNode = tvwVersao.Nodes(0).Nodes(Controler.InfoPesquisaNovidades.VersaoAtualModulo)

        If tvwVersao.SelectedNode Is Nothing Then
            tvwVersao.SelectedNode = tvwVersao.Nodes(0)
        End If

        tvwVersao.EndUpdate()
        tvwVersao.Visible = True


    End Sub
    Private Sub FrmNovidadesVersao_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.lblVersaoAtual.Text = Controler.InfoPesquisaNovidades.VersaoAtualModulo
        Me.lblModulo.Text = Controler.InfoPesquisaNovidades.NomeModulo
        Me.lblModuloDesatualizado.Visible = Controler.InfoPesquisaNovidades.ExistemVersoesMaisnovas
        ' In critical-only mode the checkbox is hidden and the critical-updates label shows in
        ' place of the news label.
        Me.chkApenasCriticas.Visible = Not Controler.InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas
        Me.lblNovidades.Visible = Not Controler.InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas
        Me.lblAtualizacoescriticas.Visible = Controler.InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas
        If Controler.InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas Then
            Me.Text = "Atualizações críticas disponíveis"
        Else
            Me.Text = "Novidades das versões"

        End If
        AplicarFiltroDaTela()
    End Sub

    Private Sub tvwVersao_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvwVersao.AfterSelect
        If tvwVersao.Visible Then
            AplicarFiltroDaTela()
            lblSelecaoAtual.Text = tvwVersao.SelectedNode.Text
        End If
    End Sub

    Private Sub txtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
        AplicarFiltroDaTela()

    End Sub

    Private Sub chkApenasCriticas_CheckedChanged(sender As Object, e As EventArgs) Handles chkApenasCriticas.CheckedChanged
        AplicarFiltroDaTela()

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted


    End Sub

    Private Sub WebBrowser1_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        ' about:blank is the load caused by setting DocumentText and is allowed. Any other URL is
        ' cancelled, and only absolute http, https or mailto URLs are opened by the shell.
        If e.Url.ToString <> "about:blank" Then
            e.Cancel = True
            If e.Url.IsAbsoluteUri AndAlso (e.Url.Scheme = Uri.UriSchemeHttp OrElse e.Url.Scheme = Uri.UriSchemeHttps OrElse e.Url.Scheme = Uri.UriSchemeMailto) Then
                System.Diagnostics.Process.Start(e.Url.ToString())
            End If
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' A failure searching the site is ignored, and local data is still reloaded.
        Try
            Controler.PesquisarTodasNovidadesSite()

        Catch ex As Exception

        End Try

        Controler.ConsultarECarregarDadosDasNovidades(True)

        ' The tree is rebuilt from the reloaded data before filtering, so the selected node's Tag
        ' matches the new data.
        CarregarTreeView()

        AplicarFiltroDaTela()
    End Sub
End Class
End Namespace
