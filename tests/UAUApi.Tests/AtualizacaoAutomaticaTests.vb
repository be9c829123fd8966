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
End Class
