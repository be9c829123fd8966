Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class AtualizacaoAutomaticaTests
    Implements IDisposable
    Private ReadOnly api As ApiFixture
    Private ReadOnly site As Process

    ''' <summary>Each test starts the support site's stand-in on the port the site's settings name, with no users.</summary>
    Public Sub New(api As ApiFixture)
        Me.api = api
        site = ApiFixture.IniciarStandIn("SupportSite", "SupportSite.exe", api.PortaSite)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        site.Kill()
        site.WaitForExit(10000)
    End Sub

    ''' <summary>
    ''' A user tied to a support-site login gets the link to the site's service form with that login and the password
    ''' (stored ciphered) in codes, never plain.
    ''' </summary>
    <Fact>
    Public Sub UsuarioVinculadoRecebeOLinkDoAtendimento()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U20110', 'Ana 20110', 0)")
        api.Postar("Seguranca/AlterarSenha", "{""usuario"":""U20110"",""senha"":""Casa2024""}")
        api.Executar("UPDATE Usuarios SET LoginSiteuau_usr = 'site20110', SenhaSiteuau_usr = Senha_usr WHERE Login_usr = 'U20110'")

        Dim retorno = JObject.Parse(api.Postar("AtualizacaoAutomatica/VisualizarCadastroAtendimentoSiteTalledex", "{""login"":""U20110""}"))
        Dim link = CStr(retorno("Link"))
        Assert.True(CBool(retorno("Sucesso")))
        Assert.StartsWith("http://suporte.example/wbfHome.aspx?Usr=site20110&Senha=", link)
        Assert.EndsWith("&Acao=MntAtendimento", link)
        Assert.DoesNotContain("Casa2024", link)
    End Sub

    ''' <summary>The support site's stand-in answers that its services are available.</summary>
    <Fact>
    Public Sub ServicosDoSiteDisponiveis()
        Assert.Equal("true", api.Postar("AtualizacaoAutomatica/VerificaDisponibilidadeServicosSites", "{}"))
    End Sub

    ''' <summary>A new site user made for a user of the system ties them: the site login, the e-mail and the ciphered password are kept.</summary>
    <Fact>
    Public Sub NovoUsuarioDoSiteFicaVinculado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr) VALUES ('U20111', 'Beto 20111', 0, 'beto20111@exemplo.com.br')")

        Assert.Contains("sucesso", api.Postar("AtualizacaoAutomatica/GravarDadosDoUsuarioSiteUau", "{""email_usuario"":""novo20111@exemplo.com.br""," &
            """login_site"":""site20111"",""senha_site"":""Casa2024"",""login"":""U20111"",""num_empresa"":1,""novo_usuario"":true}"))
        Assert.Equal("novo20111@exemplo.com.br", api.Executar("SELECT Email_usr FROM Usuarios WHERE Login_usr = 'U20111' AND LoginSiteuau_usr = 'site20111' AND SenhaSiteuau_usr <> 'Casa2024'"))
    End Sub

    ''' <summary>An e-mail the site already holds for one site user is a duplicate for any other.</summary>
    <Fact>
    Public Sub EmailDeOutroUsuarioDoSiteEDuplicado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U20112', 'Caio 20112', 0)")
        api.Postar("AtualizacaoAutomatica/GravarDadosDoUsuarioSiteUau", "{""email_usuario"":""caio20112@exemplo.com.br""," &
            """login_site"":""site20112"",""senha_site"":""Casa2024"",""login"":""U20112"",""num_empresa"":1,""novo_usuario"":true}")

        Assert.Equal("true", api.Postar("AtualizacaoAutomatica/VerificaEmailDuplicado", "{""login"":""outro20112"",""email"":""CAIO20112@exemplo.com.br""}"))
        Assert.Equal("false", api.Postar("AtualizacaoAutomatica/VerificaEmailDuplicado", "{""login"":""site20112"",""email"":""caio20112@exemplo.com.br""}"))
    End Sub
End Class
