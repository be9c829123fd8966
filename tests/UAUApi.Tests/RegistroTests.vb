Imports System.Net
Imports System.Text

<Collection("Api")>
Public Class RegistroTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A user can't be linked to the site while the company isn't (its setting missing), and then not while the
    ''' database has no registry key, as that counts as a test licence.
    ''' </summary>
    <Fact>
    Public Sub UsuarioSoSeVinculaAoSiteComEmpresaVinculadaELicencaReal()
        Dim validar = Function()
                          Dim resposta = api.Cliente.PostAsync("api/v1/Registro/ValidaConfiguracaoUsrSite", New StringContent(
                              "{""usr_login"":""U8000"",""item"":""Site8000"",""configuracao"":""Vinculo8000"",""valor_default"":""-1""}", Encoding.UTF8, "application/json")).Result
                          Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
                          Return resposta.Content.ReadAsStringAsync().Result
                      End Function
        Assert.Contains("ainda não está vinculada", validar())

        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('Site8000', 'Vinculo8000', '8000')")
        Assert.Contains("licença de TESTES", validar())
    End Sub

    ''' <summary>The database counts as a test one while it has no registry key, and not with a key that lacks the test mark.</summary>
    <Fact>
    Public Sub BancoDeTesteSoSemChaveComMarcaDeTeste()
        Assert.Equal("true", api.Postar("Registro/VerificarTipoBancoTeste", ""))
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ChaveRegistro', 'ChaveRegistro', 'X18000')")
        Try
            Assert.Equal("false", api.Postar("Registro/VerificarTipoBancoTeste", ""))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ChaveRegistro'")
        End Try
    End Sub
End Class
