' Drives the DocumentosDigitais routes over HTTP against a database seeded through api.Executar.
' Each test first inserts the Integracao rows it needs under NOT EXISTS, so rows shared in the Api
' collection (UauApi, DocumentosDigitais, DocuSign, ClickSign) are made once, and later tests find
' them again by name, mostly through MIN(Num_int). Successful calls go through api.Postar and are
' parsed as JSON. Refusals are posted with api.Cliente directly, so the status code and body of a
' 400 reply can be read. The last test keeps an external process running on api.PortaAssinaturas
' only for the length of a ClickSign send.
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DocumentosDigitaisIntegracaoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The documents and the signatures sent in one DocuSign envelope, asked by the envelope's number, none of another envelope.</summary>
    <Fact>
    Public Sub DocumentosEAssinaturasDoEnvelope()
        ' The row may already exist from another test, so the number is read back with MIN rather
        ' than taken from this insert.
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        Dim integracao = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        ' Two envelopes share one integration, so the query by number can be shown to leave out
        ' the second.
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES " &
            $"({integracao}, 'EXT12100', 'Contrato 12100', 0, 'U12100', '2024-03-01'), ({integracao}, 'EXT12101', 'Outro 12100', 0, 'U12100', '2024-03-01')")
        ' Envelope numbers come from the database and are found again by the descriptions unique
        ' to this test.
        Dim envelope = Function(descricao As String) CInt(api.Executar($"SELECT Num_env FROM Envelopes WHERE Descricao_env = '{descricao}'"))
        api.Executar($"INSERT INTO EnvelopesDocs (NumEnv_envd, Nome_envd, Extensao_envd, Ordem_envd) VALUES ({envelope("Contrato 12100")}, 'Contrato', '*.pdf', 1), ({envelope("Outro 12100")}, 'Outro', '*.pdf', 1)")
        ' There is one signer per document, named after its document, so a signer from the other
        ' envelope would show up as Ana Outro.
        For Each documento In {"Contrato", "Outro"}
            api.Executar($"INSERT INTO EnvelopesAssinaturas (NumEnvd_enva, Email_enva, Nome_enva, Status_enva, Ordem_enva) SELECT Num_envd, 'ana@doze.example', 'Ana {documento}', 0, 1 FROM EnvelopesDocs " &
                $"WHERE NumEnv_envd = {envelope(documento & " 12100")}")
        Next
        ' Doubled braces are literal braces here, giving a body such as {"NumeroDoEnvelope":57}.
        Dim pedido = $"{{""NumeroDoEnvelope"":{envelope("Contrato 12100")}}}"

        Dim documentos = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarDocumentosEnviados", pedido))
        Dim assinaturas = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarAssinaturasEnviadas", pedido))

        ' DocumentoDigital must come back as the name of the envelope's integration, DocuSign.
        Assert.Equal({"Contrato 12100 Contrato *.pdf DocuSign"}, documentos.Select(Function(d) $"{d("Descricao")} {d("Nome_envd")} {d("Extensao_envd")} {d("DocumentoDigital")}"))
        Assert.Equal({"Contrato 12100 Ana Contrato ana@doze.example"}, assinaturas.Select(Function(a) $"{a("Descricao")} {a("Nome_enva")} {a("Email_enva")}"))
    End Sub

    ''' <summary>A DocuSign envelope looked up by its external code is answered as lines of its data, its status with its name; an unknown code gets an empty list.</summary>
    <Fact>
    Public Sub EnvelopePeloCodigoExterno()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        Dim integracao = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        ' Status 2 is expected back beside its name, Concluído.
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES ({integracao}, 'EXT12130', 'Contrato 12130', 2, 'U12130', '2024-03-01')")

        ' The reply is an array of strings shaped "column : value". Only the four lines checked
        ' are kept, so other columns in the reply do not matter.
        Dim linhas = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarEnvelopeDocumentosCodigoExterno", "{""EnvelopeId"":""EXT12130""}")).Select(Function(l) CStr(l)).ToList()
        ' An external code with no envelope must yield an empty array, not an error.
        Dim desconhecido = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarEnvelopeDocumentosCodigoExterno", "{""EnvelopeId"":""EXT12139""}"))

        Assert.Equal({$"NumInt_env : {integracao}", "NumExterno_env : EXT12130", "Descricao_env : Contrato 12130", "Status_env : 2 / Concluído"},
                     linhas.Where(Function(l) l.StartsWith("NumInt") OrElse l.StartsWith("NumExterno") OrElse l.StartsWith("Descricao") OrElse l.StartsWith("Status")))
        Assert.Empty(desconhecido)
    End Sub

    ''' <summary>
    ''' With the API and a signing service set up, the active signing integrations listed are the active DocuSign and
    ''' ClickSign ones (not an inactive one); an envelope sent for the inactive one's code is refused with that reason, and
    ''' one for an active one is refused naming each document whose extension that service does not take (DocuSign takes
    ''' an Outlook message, ClickSign only Word and PDF files).
    ''' </summary>
    <Fact>
    Public Sub IntegracoesAtivasEEnvioParaUmaInativa()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'UauApi', 'API 12150', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'UauApi')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocumentosDigitais', 'Documentos 12150', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocumentosDigitais')")
        ' The NOT EXISTS joins IntegracaoConfig to Integracao by name, so a run that finds
        ' NameViewAtiva already set for DocumentosDigitais skips the insert.
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT MIN(Num_int), 'NameViewAtiva', 'DocuSign', 1 FROM Integracao WHERE Nome_int = 'DocumentosDigitais' " &
            "AND NOT EXISTS (SELECT 1 FROM IntegracaoConfig INNER JOIN Integracao ON Num_int = NumInt_intc WHERE Nome_int = 'DocumentosDigitais' AND Configuracao_intc = 'NameViewAtiva')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'ClickSign', 'Assinatura 12140', '2099-12-13', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'ClickSign')")
        ' These two rows are not guarded, and each is found again by its description rather than
        ' its name.
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) VALUES ('ClickSign', 'Inativa 12150', '2000-01-01', 0), ('AssineOnLine', 'Outra 12150', '2000-01-01', 1)")
        Dim numero = Function(condicao As String) CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE " & condicao))
        Dim docuSign = numero("Nome_int = 'DocuSign'"), clickSign = numero("Nome_int = 'ClickSign'"), inativa = numero("Descr_int = 'Inativa 12150'"), outra = numero("Descr_int = 'Outra 12150'")

        ' The list is taken before any send. At the end it is compared only after filtering to
        ' this test's four numbers, since other active integrations may be listed too.
        Dim ativas = JArray.Parse(api.Postar("DocumentosDigitais/ConsultaDocumentosDigitaisAtivos", "{}"))
        ' enviar returns only the reply body, whatever the status. It sends one signer and one
        ' document per extension given, all named Contrato with order 1.
        Dim enviar = Function(codigo As Integer, extensoes As String()) api.Cliente.PostAsync("api/v1/DocumentosDigitais/EnviarEnvelopeDeDocumento", New StringContent($"{{""CodigoDoSistema"":{codigo}," &
            """ListaDePessoas"":[{""Email_enva"":""ana12150@doze.example"",""Nome_enva"":""Ana"",""Ordem_enva"":1}],""ListaDeDocumentos"":[" &
            String.Join(",", extensoes.Select(Function(e) $"{{""DocumentoBase64_envd"":""QUJD"",""Extensao_envd"":""{e}"",""Nome_envd"":""Contrato"",""Ordem_envd"":1}}")) & "]}",
            Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result
        Dim envio = enviar(inativa, {"*.pdf"})
        ' Collects every extension named in a message of the form "extensão X não", in the order
        ' they appear in the reply.
        Dim recusadas = Function(codigo As Integer) Text.RegularExpressions.Regex.Matches(enviar(codigo, {"*.pdf", "*.msg", "*.exe"}), "extensão (\S+) não").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value)
        ' Of the three extensions, DocuSign refuses only *.exe, while ClickSign refuses both *.msg
        ' and *.exe, and neither names *.pdf.
        Assert.Equal({"*.exe"}, recusadas(docuSign))
        Assert.Equal({"*.msg", "*.exe"}, recusadas(clickSign))

        ' Both sides are sorted, so the route's order does not matter. With DocuSign 3 and
        ' ClickSign 5, the filtered list must be exactly 3, 5, leaving out the inactive row and
        ' AssineOnLine.
        Assert.Equal({docuSign, clickSign}.OrderBy(Function(i) i), ativas.Select(Function(i) CInt(i("Id"))).Where(Function(i) {docuSign, clickSign, inativa, outra}.Contains(i)).OrderBy(Function(i) i))
        ' The inactive ClickSign code is refused for being inactive, although *.pdf is an
        ' extension ClickSign takes.
        Assert.Contains("Codigo do sistema invalido, ou inativo.", envio)
    End Sub

    ''' <summary>
    ''' With the API and a signing service set up, an envelope sent with no people or with no documents is refused with
    ''' that reason, one sent to DocuSign with a document of an extension it does not take is refused naming it, and an
    ''' envelope looked up with no external code is refused.
    ''' </summary>
    <Fact>
    Public Sub EnvioSemPessoasDocumentosOuExtensaoAceitaEConsultaSemCodigoRecusados()
        ' This repeats the guarded setup of the previous test, so neither depends on which runs
        ' first.
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'UauApi', 'API 31200', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'UauApi')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocumentosDigitais', 'Documentos 31200', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocumentosDigitais')")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT MIN(Num_int), 'NameViewAtiva', 'DocuSign', 1 FROM Integracao WHERE Nome_int = 'DocumentosDigitais' " &
            "AND NOT EXISTS (SELECT 1 FROM IntegracaoConfig INNER JOIN Integracao ON Num_int = NumInt_intc WHERE Nome_int = 'DocumentosDigitais' AND Configuracao_intc = 'NameViewAtiva')")
        ' pessoas and documentos are valid arrays, and each case below empties or changes just one
        ' of them.
        Dim pessoas = "[{""Email_enva"":""ana31200@doze.example"",""Nome_enva"":""Ana"",""Ordem_enva"":1}]", documentos = "[{""DocumentoBase64_envd"":""QUJD"",""Extensao_envd"":""*.pdf"",""Nome_envd"":""Contrato"",""Ordem_envd"":1}]"
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        Dim docuSign = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        Dim recusa = Function(rota As String, json As String) api.Cliente.PostAsync("api/v1/DocumentosDigitais/" & rota, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result

        ' Each case pairs a reply with a text its body must contain. The two empty-list cases send
        ' system code 1, not the DocuSign number, and only the empty-list reason is checked.
        For Each caso In {(recusa("EnviarEnvelopeDeDocumento", $"{{""CodigoDoSistema"":1,""ListaDePessoas"":[],""ListaDeDocumentos"":{documentos}}}"), "Lista de pessoas está vazia"),
                          (recusa("EnviarEnvelopeDeDocumento", $"{{""CodigoDoSistema"":1,""ListaDePessoas"":{pessoas},""ListaDeDocumentos"":[]}}"), "Lista de documentos está vazia"),
                          (recusa("EnviarEnvelopeDeDocumento", $"{{""CodigoDoSistema"":{docuSign},""ListaDePessoas"":{pessoas},""ListaDeDocumentos"":{documentos.Replace("*.pdf", "*.exe")}}}"), "A extensão *.exe não é suportada para o envio de documentos"),
                          (recusa("ConsultarEnvelopeDocumentosCodigoExterno", "{""EnvelopeId"":""""}"), "O codigo do envelope nao pode estar vazio.")}
            ' Each refusal must be a 400, not a 200 whose body carries the message.
            Assert.Equal(Net.HttpStatusCode.BadRequest, caso.Item1.StatusCode)
            Assert.Contains(caso.Item2, caso.Item1.Content.ReadAsStringAsync().Result)
        Next
    End Sub

    ''' <summary>The documents sent, asked with no envelope number (0), are those of every envelope.</summary>
    <Fact>
    Public Sub DocumentosEnviadosSemNumeroSaoDeTodosOsEnvelopes()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        ' Both envelopes take the DocuSign number inside the same statement, so no separate lookup
        ' is needed.
        api.Executar("INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) SELECT MIN(Num_int), 'EXT31200', 'Envelope 31200', 0, 'U31200', '2024-03-01' FROM Integracao WHERE Nome_int = 'DocuSign' " &
                     "UNION ALL SELECT MIN(Num_int), 'EXT31201', 'Envelope 31201', 0, 'U31200', '2024-03-01' FROM Integracao WHERE Nome_int = 'DocuSign'")
        ' One document per envelope, named "Doc " plus the external code, for example Doc
        ' EXT31200.
        api.Executar("INSERT INTO EnvelopesDocs (NumEnv_envd, Nome_envd, Extensao_envd, Ordem_envd) SELECT Num_env, 'Doc ' + NumExterno_env, '*.pdf', 1 FROM Envelopes WHERE NumExterno_env IN ('EXT31200', 'EXT31201')")

        ' NumeroDoEnvelope 0 asks for the documents of all envelopes, not of an envelope numbered
        ' 0.
        Dim documentos = JArray.Parse(api.Postar("DocumentosDigitais/ConsultarDocumentosEnviados", "{""NumeroDoEnvelope"":0}"))

        ' Only this test's two names are compared, sorted, since documents of other tests'
        ' envelopes come back too.
        Assert.Equal({"Doc EXT31200", "Doc EXT31201"}, documentos.Select(Function(d) CStr(d("Nome_envd"))).Where(Function(n) n.StartsWith("Doc EXT3120")).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' An envelope sent to ClickSign (the signature services' stand-in) is written delivered, under the signature key the
    ''' service made for it, with its document under the service's document key and its signers as the service kept them.
    ''' </summary>
    <Fact>
    Public Sub EnvelopeEnviadoAClickSignEGravado()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'UauApi', 'API 40100', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'UauApi')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocumentosDigitais', 'Documentos 40100', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocumentosDigitais')")
        api.Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT MIN(Num_int), 'NameViewAtiva', 'DocuSign', 1 FROM Integracao WHERE Nome_int = 'DocumentosDigitais' " &
            "AND NOT EXISTS (SELECT 1 FROM IntegracaoConfig INNER JOIN Integracao ON Num_int = NumInt_intc WHERE Nome_int = 'DocumentosDigitais' AND Configuracao_intc = 'NameViewAtiva')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'ClickSign', 'Assinatura 12140', '2099-12-13', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'ClickSign')")
        ' Picks the ClickSign row with the latest DataCad_int, so the active 2099-12-13 row wins
        ' over the inactive 2000-01-01 one another test adds.
        Dim clickSign = CInt(api.Executar("SELECT Num_int FROM Integracao WHERE Nome_int = 'ClickSign' AND DataCad_int = (SELECT MAX(DataCad_int) FROM Integracao WHERE Nome_int = 'ClickSign')"))
        ' Each pair is a Configuracao_intc name and its value for this integration. A pair is
        ' inserted only when that name is not yet set there, so an earlier value stays.
        For Each configuracao In {({"access_token", "token40100"}), ({"UrlProducao", "1"}), ({"HMAC", "segredo12140"})}
            api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT {clickSign}, '{configuracao(0)}', '{configuracao(1)}', 1 " &
                $"WHERE NOT EXISTS (SELECT 1 FROM IntegracaoConfig WHERE NumInt_intc = {clickSign} AND Configuracao_intc = '{configuracao(0)}')")
        Next
        Dim resposta As String
        ' The process is killed in Finally, so it does not outlive the send even when Postar
        ' throws, and the Using then disposes it.
        Using servico = ApiFixture.IniciarStandIn("SignatureStandIn", "SignatureStandIn.exe", api.PortaAssinaturas)
            Try
                ' Signers are sent out of order (Rui with 2 before Ana with 1), and only the
                ' message Contrato 40100 identifies the envelope afterwards.
                resposta = api.Postar("DocumentosDigitais/EnviarEnvelopeDeDocumento", $"{{""CodigoDoSistema"":{clickSign},""Mensagem"":""Contrato 40100"",""ListaDePessoas"":[" &
                    "{""Email_enva"":""rui40100@doze.example"",""Nome_enva"":""Rui"",""Ordem_enva"":2},{""Email_enva"":""ana40100@doze.example"",""Nome_enva"":""Ana"",""Ordem_enva"":1}]," &
                    """ListaDeDocumentos"":[{""DocumentoBase64_envd"":""QUJD"",""Extensao_envd"":""*.pdf"",""Nome_envd"":""Contrato"",""Ordem_envd"":1}]}")
            Finally
                servico.Kill()
            End Try
        End Using

        ' The body is a JSON string, hence the quotes inside the expected text.
        Assert.Equal("""Envelope enviado""", resposta)
        Dim envelope = CInt(api.Executar("SELECT Num_env FROM Envelopes WHERE Descricao_env = 'Contrato 40100'"))
        ' Status and external number are read as one string: 1, a space, then 36 lowercase hex
        ' digits and dashes.
        Assert.Matches("^1 [0-9a-f-]{36}$", CStr(api.Executar($"SELECT CAST(Status_env AS varchar(3)) + ' ' + NumExterno_env FROM Envelopes WHERE Num_env = {envelope}")))
        ' The document's ParametroExterno_envd must hold a key of the same 36-character shape.
        Assert.Matches("^Contrato [0-9a-f-]{36}$", CStr(api.Executar($"SELECT Nome_envd + ' ' + ParametroExterno_envd FROM EnvelopesDocs WHERE NumEnv_envd = {envelope}")))
        ' Each signer is looked up by name through the envelope's document, so the email read back
        ' must belong to that name, and swapped signers would fail.
        Assert.Equal({"Ana ana40100@doze.example", "Rui rui40100@doze.example"}, From nome In {"Ana", "Rui"}
                                                                                 Select $"{nome} {api.Executar($"SELECT Email_enva FROM EnvelopesAssinaturas INNER JOIN EnvelopesDocs ON Num_envd = NumEnvd_enva WHERE NumEnv_envd = {envelope} AND Nome_enva = '{nome}'")}")
    End Sub
End Class
