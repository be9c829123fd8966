Imports System.Net
Imports System.Text

<Collection("Api")>
Public Class NotasFiscaisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' An entry invoice's XML (NF-e) is kept with its access key and the recipient's CNPJ, to be matched later with
    ''' the invoice it belongs to; the same key sent again is refused.
    ''' </summary>
    <Fact>
    Public Sub XmlDaNotaDeEntradaFicaComSuaChaveEOCnpjDoDestinatario()
        Const chave = "52240112345678000195550010000001231000001234"
        Dim corpo = "[{""TipoXML"":0,""ArquivoXML"":""<nfeProc><NFe><infNFe><dest><CNPJ>98765432000198</CNPJ></dest></infNFe></NFe>" &
            "<protNFe><infProt><chNFe>" & chave & "</chNFe></infProt></protNFe></nfeProc>""}]"
        Dim enviar = Function() api.Cliente.PostAsync("api/v1/NotasFiscais/SalvarArquivoXMLnotafiscalEntrada",
            New StringContent(corpo, Encoding.UTF8, "application/json")).Result

        Dim resposta = enviar()
        Assert.True(resposta.StatusCode = HttpStatusCode.OK, resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal("98765432000198", api.Executar($"SELECT CNPJDestinatario_nfe FROM NotasFiscaisEntArquivosXML WHERE Chave_nfe = '{chave}' AND TipoArquivo_nfe = 0"))
        Assert.Equal(HttpStatusCode.BadRequest, enviar().StatusCode)
    End Sub
End Class
