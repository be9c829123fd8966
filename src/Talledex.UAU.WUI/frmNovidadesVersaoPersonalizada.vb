' Shows a small non-modal popup with a clickable image for one resource, unless this user has
' already dismissed it. CarregarNovidadesPersonalizadas looks up the per-user key "WProjeto" plus
' the resource name. When no row exists, it marks the controller's FormNovidadaPersonAberto flag
' and shows the form at the given point. Shown builds the page, and both an image click (through
' window.external) and new-window requests go to OpenLink. Button1 writes the key so later calls
' skip the popup, and Closing clears the flag. Both of these steps use Controler, so the instance
' must come from the constructor that takes a controller.
Imports Talledex.UAU.WUI.NovidadesVersao
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp

<System.Runtime.InteropServices.ComVisible(True)> Public Class frmNovidadesVersaoPersonalizada
    Dim Controler As ViewNovidadeVersao

    Dim _usuario As String
    Dim _nomeRecurso As String
    Dim _nomeTela As String
    Dim _link As String

    Dim gerConfigUser As New GerConfiguracoesUAU

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal controlador As ViewNovidadeVersao)
        InitializeComponent()
        Controler = controlador
    End Sub

    ''' <summary>
    ''' nomeTela becomes the image file name in MontarHTML. Show is non-modal, so this returns
    ''' immediately.
    ''' </summary>
    Public Sub CarregarNovidadesPersonalizadas(ByVal usuario As String, ByVal x As Integer, ByVal y As Integer, ByVal nomeTela As String, ByVal link As String, ByVal nomeRecurso As String)
        _usuario = usuario
        _nomeRecurso = nomeRecurso
        _nomeTela = nomeTela
        _link = link
        ' Zero rows means the user has not yet dismissed this resource's popup.
        If gerConfigUser.ConsultarConfigUsuariosPorChave("WProjeto" & nomeRecurso, _usuario).RowCount = 0 Then
            Controler.FormNovidadaPersonAberto = True
            Me.SetDesktopLocation(x, y)
            Me.Show()
        End If
    End Sub

    Private Sub FrmNovidadesVersaoPersonalizada_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Every new-window request is cancelled and replaced by the stored _link, whatever URL was
    ''' requested.
    ''' </summary>
    Private Sub webPersonalizada_NewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles webPersonalizada.NewWindow
        e.Cancel = True
        OpenLink(_link)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The check keeps the key from being written twice. The form closes either way.
        If gerConfigUser.ConsultarConfigUsuariosPorChave("WProjeto" & _nomeRecurso, _usuario).RowCount = 0 Then
            gerConfigUser.GravarConfigUsuarios("WProjeto" & _nomeRecurso, _usuario, 1)
        End If

        Me.Close()

    End Sub

    Private Sub MontarHTML(ByVal imagem As String, ByVal link As String)
        Dim html As String
        Try
            ' The image file name is appended to a fixed base address.
            Dim caminhoImagem As String = "http://novidades.example/testenovidades/" + imagem
            html = "<!DOCTYPE html>"
            html += "<html lang='pt-br'>"
            html += "<head>"
            html += "<meta http-equiv='Content-Type' content='text/html; charset=UTF-8'>"
            html += "<meta charset='utf-8'>"
            html += "<META HTTP-EQUIV='Pragma' CONTENT='no-cache'>"
            html += "<META HTTP-EQUIV='Expires' CONTENT='-1'>"
            html += "</head>"
            html += "<body style='margin:0px; background-color: #000920;'>"
            ' window.external reaches this form because ObjectForScripting is Me and the class is
            ' ComVisible, so the click calls the public OpenLink.
            html += "<img src='" + caminhoImagem + "' onclick=""window.external.OpenLink('" + link + "')"" style='width: 233px; height: 172px;'>"
            html += "</a>"
            html += "</body>"
            html += "</html>"
        Catch ex As Exception
            html = "Não foi possível montar a página."
        End Try
        webPersonalizada.AllowNavigation = False
        webPersonalizada.DocumentText = html
        webPersonalizada.ObjectForScripting = Me
        webPersonalizada.AllowNavigation = True
    End Sub

    Public Sub OpenLink(ByVal link As String)
        Try
            ' Links that fail the check are silently ignored. Errors from Process.Start are
            ' rethrown to the caller.
            If EnderecoWeb(link) Then
                Process.Start(link)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Shared Function EnderecoWeb(ByVal endereco As String) As Boolean
        Dim destino As Uri = Nothing
        Return Uri.TryCreate(endereco, UriKind.Absolute, destino) AndAlso
            (destino.Scheme = Uri.UriSchemeHttp OrElse destino.Scheme = Uri.UriSchemeHttps)
    End Function

    Private Sub FrmNovidadesVersaoPersonalizada_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        MontarHTML(_nomeTela, _link)
    End Sub

    Private Sub FrmNovidadesVersaoPersonalizada_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' This clears the flag set when the popup was shown.
        Controler.FormNovidadaPersonAberto = False
    End Sub
End Class
