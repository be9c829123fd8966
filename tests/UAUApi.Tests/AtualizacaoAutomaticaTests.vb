Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class AtualizacaoAutomaticaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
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

    ''' <summary>With the support site out of reach, its services are answered as not available.</summary>
    <Fact>
    Public Sub ServicosDoSiteForaDeAlcanceNaoDisponiveis()
        Assert.Equal("false", api.Postar("AtualizacaoAutomatica/VerificaDisponibilidadeServicosSites", "{}"))
    End Sub

    ''' <summary>With the support site out of reach, tying a user to a site login fails and leaves the user as it was.</summary>
    <Fact>
    Public Sub VinculoComOSiteForaDeAlcanceNaoEGravado()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, Email_usr) VALUES ('U20111', 'Beto 20111', 0, 'beto20111@exemplo.com.br')")

        Dim resposta = api.Cliente.PostAsync("api/v1/AtualizacaoAutomatica/GravarDadosDoUsuarioSiteUau", New StringContent("{""email_usuario"":""novo20111@exemplo.com.br""," &
            """login_site"":""site20111"",""senha_site"":""Casa2024"",""login"":""U20111"",""num_empresa"":1,""novo_usuario"":true}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.InternalServerError, resposta.StatusCode)
        Assert.Equal("beto20111@exemplo.com.br", api.Executar("SELECT Email_usr FROM Usuarios WHERE Login_usr = 'U20111' AND LoginSiteuau_usr IS NULL"))
    End Sub
End Class
