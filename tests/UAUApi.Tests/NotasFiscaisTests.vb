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

    ''' <summary>
    ''' The recipient kept with an entry XML is the one of its own element: an NF-e to a person keeps the recipient's CPF, not the
    ''' carrier's CNPJ further on, and a CT-e keeps the CPF of its taker (toma3 1, the shipper), marked as matched (status 1) as its
    ''' invoice is already entered, and an NFS-e (a 50-digit key) its taker's CNPJ. A document whose key is not 44 digits is refused
    ''' beside them: 206, partly done.
    ''' </summary>
    <Fact>
    Public Sub XmlsDeEntradaFicamComODocumentoDoProprioDestinatarioEChaveInvalidaERecusada()
        Dim nfe = "28" & New String("0"c, 38) & "8001", cte = "28" & New String("0"c, 38) & "8002", nfse = "28" & New String("0"c, 44) & "8003"
        api.Executar($"INSERT INTO NotasFiscaisEnt (Empresa_nfe, Num_nfe, ChaveNFe_nfe) VALUES (28000, 28000, '{cte}')")
        Dim corpo = Newtonsoft.Json.JsonConvert.SerializeObject({
            New With {.TipoXML = 0, .ArquivoXML = "<nfeProc><NFe><infNFe><dest><CPF>28000000001</CPF></dest><transp><transporta><CNPJ>28000000000199</CNPJ></transporta></transp>" &
                $"</infNFe></NFe><protNFe><infProt><chNFe>{nfe}</chNFe></infProt></protNFe></nfeProc>"},
            New With {.TipoXML = 1, .ArquivoXML = "<cteProc><CTe><infCte><ide><toma3><toma>1</toma></toma3></ide><rem><CNPJ>28000000000288</CNPJ></rem><exped><CPF>28000000002</CPF></exped>" &
                $"<dest><CNPJ>28000000000377</CNPJ></dest></infCte></CTe><protCTe><infProt><chCTe>{cte}</chCTe></infProt></protCTe></cteProc>"},
            New With {.TipoXML = 0, .ArquivoXML = "<nfeProc><protNFe><infProt><chNFe>2800</chNFe></infProt></protNFe></nfeProc>"},
            New With {.TipoXML = 2, .ArquivoXML = $"<CompNfse><Nfse><ChaveAcessoNFSe>{nfse}</ChaveAcessoNFSe><DadosTomador><CNPJ>28000000000466</CNPJ></DadosTomador></Nfse></CompNfse>"}})

        Dim resposta = api.Cliente.PostAsync("api/v1/NotasFiscais/SalvarArquivoXMLnotafiscalEntrada", New StringContent(corpo, Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.PartialContent, resposta.StatusCode)
        Assert.Contains("documento fiscal número: 3 da lista pois, a chave NFe não foi encontrada ou é inválida", resposta.Content.ReadAsStringAsync().Result)
        Dim guardado = Function(chave As String) CStr(api.Executar($"SELECT CAST(TipoArquivo_nfe AS VARCHAR(3)) + ' ' + CNPJDestinatario_nfe + ' ' + CAST(Status_nfe AS VARCHAR(3)) FROM NotasFiscaisEntArquivosXML WHERE Chave_nfe = '{chave}'"))
        Assert.Equal({"0 28000000001 0", "1 28000000002 1", "2 28000000000466 0"}, {guardado(nfe), guardado(cte), guardado(nfse)})
    End Sub

    ''' <summary>
    ''' A key is checked for repeats within its own type: a CT-e XML whose key an NF-e XML already holds is kept too, its XML
    ''' gzip-compressed, with status 1 as an entry invoice already carries that key.
    ''' </summary>
    <Fact>
    Public Sub XmlDeOutroTipoComAMesmaChaveGuardadoCompactadoComOStatusDaNotaLancada()
        Const chave = "52240112345678000195570010000270011000027001"
        api.Executar($"INSERT INTO NotasFiscaisEntArquivosXML (TipoArquivo_nfe, Chave_nfe, Status_nfe) VALUES (0, '{chave}', 0)")
        api.Executar($"INSERT INTO NotasFiscaisEnt (Empresa_nfe, Num_nfe, ChaveNFe_nfe) VALUES (27001, 27001, '{chave}')")
        Dim xml = "<cteProc><CTe><infCte><dest><CNPJ>27001270001270</CNPJ></dest></infCte></CTe><protCTe><infProt><chCTe>" & chave & "</chCTe></infProt></protCTe></cteProc>"

        api.Postar("NotasFiscais/SalvarArquivoXMLnotafiscalEntrada", "[{""TipoXML"":1,""ArquivoXML"":""" & xml & """}]")

        Assert.Equal("1 27001270001270", api.Executar($"SELECT CAST(Status_nfe AS VARCHAR) + ' ' + CNPJDestinatario_nfe FROM NotasFiscaisEntArquivosXML WHERE Chave_nfe = '{chave}' AND TipoArquivo_nfe = 1"))
        Dim gravado = CType(api.Executar($"SELECT ArquivoXML_nfe FROM NotasFiscaisEntArquivosXML WHERE Chave_nfe = '{chave}' AND TipoArquivo_nfe = 1"), Byte())
        Using leitor As New IO.StreamReader(New IO.Compression.GZipStream(New IO.MemoryStream(gravado), IO.Compression.CompressionMode.Decompress))
            Assert.Equal(xml, leitor.ReadToEnd())
        End Using
    End Sub

    ''' <summary>
    ''' An XML of a type other than 0, 1 or 2 is refused with the types as the route reads them: 0 NF-e, 1 CT-e, 2 NFS-e.
    ''' </summary>
    <Fact>
    Public Sub TipoDeXmlInvalidoRecusadoComOsTiposComoARotaOsLe()
        Dim resposta = api.Cliente.PostAsync("api/v1/NotasFiscais/SalvarArquivoXMLnotafiscalEntrada",
            New StringContent("[{""TipoXML"":3,""ArquivoXML"":""<x/>""}]", Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("O tipo XML deve ser 0 - NFe, 1 - CTe, 2 - NFSe.", resposta.Content.ReadAsStringAsync().Result)
    End Sub
End Class
