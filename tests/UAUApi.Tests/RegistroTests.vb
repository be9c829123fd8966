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
End Class
