''' <summary>
''' Drives the DocumentosDigitais endpoints through the shared ApiFixture. Each test seeds
''' integration, envelope, document and signer rows with api.Executar, sends a signing-service
''' notice or request through api.Postar or api.Cliente, and then reads the status columns back.
''' Integration rows are inserted under NOT EXISTS guards, so a row that is already present is
''' reused instead of duplicated. The same lookup rule lets two tests land on the same DocuSign or
''' ClickSign integration whichever runs first. AvisarClickSign calls IntegracaoClickSign to read
''' the stored secret, so each notice is signed with the key of the integration that the rows point
''' to.
''' </summary>
<Collection("Api")>
Public Class DocumentosDigitaisTests
    ''' <summary>
    ''' xUnit supplies this fixture to every class in the "Api" collection, so all of these tests
    ''' share one API and one database.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' The signing service's workflow number finds the envelope of its latest integration, whose status becomes the one sent,
    ''' in the envelope's own code: the service's 6 (concluded) makes it 2, its 2 (cancelled) makes it 4, and a code with no
    ''' envelope status leaves it as it was; a workflow of no envelope is refused.
    ''' </summary>
    <Fact>
    Public Sub StatusDoWorkflowVaiParaOEnvelope()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) VALUES ('AssineOnLine', 'Assinatura 7000', '2099-07-07', 1)")
        ' Descr_int 'Assinatura 7000' picks out the row just inserted; CInt turns the scalar into
        ' the integration number the envelopes need.
        Dim integracao = CInt(api.Executar("SELECT Num_int FROM Integracao WHERE Descr_int = 'Assinatura 7000'"))
        ' 'Outra 7000' has the same external number 7000 but belongs to integration number
        ' integracao + 1, so its status staying 0 shows the lookup also matches on integration.
        ' The 33011 and 33012 envelopes start at 1 so their change or non-change is visible.
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env, DataAlt_env) VALUES ({integracao}, '7000', 'Contrato 7000', 0, 'U7000', '2024-07-01', '2024-07-01'), ({integracao + 1}, '7000', 'Outra 7000', 0, 'U7000', '2024-07-01', '2024-07-01'), " &
            $"({integracao}, '33011', 'Contrato 33011', 1, 'U7000', '2024-07-01', '2024-07-01'), ({integracao}, '33012', 'Contrato 33012', 1, 'U7000', '2024-07-01', '2024-07-01')")

        ' Each string is the tail of the body after "idworkflow":, so the first one becomes
        ' {"idworkflow":7000,"lastStatus":0,"actualStatus":6}.
        For Each workflow In {"7000,""lastStatus"":0,""actualStatus"":6", "33011,""lastStatus"":1,""actualStatus"":2", "33012,""lastStatus"":1,""actualStatus"":3"}
            ' The three notices are independent: each one touches only the envelope of its own
            ' workflow number.
            api.Postar("DocumentosDigitais/AssineOnlineUpdateStatus", "{""idworkflow"":" & workflow & "}")
        Next

        ' The query turns each description into "description status", so one ordered comparison
        ' checks all four envelopes. For example, actualStatus 2 for 33011 gives "Contrato 33011
        ' 4", while actualStatus 3 for 33012 leaves "Contrato 33012 1".
        Assert.Equal({"Contrato 7000 2", "Outra 7000 0", "Contrato 33011 4", "Contrato 33012 1"}, From descricao In {"Contrato 7000", "Outra 7000", "Contrato 33011", "Contrato 33012"}
                                                                                              Select $"{descricao} {api.Executar($"SELECT Status_env FROM Envelopes WHERE Descricao_env = '{descricao}'")}")
        ' Workflow 30811 has no envelope; the call goes straight through api.Cliente and its body
        ' is read directly.
        Dim semEnvelope = api.Cliente.PostAsync("api/v1/DocumentosDigitais/AssineOnlineUpdateStatus", New StringContent("{""idworkflow"":30811,""lastStatus"":0,""actualStatus"":2}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Contains("não foi encontrado", semEnvelope.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>DocuSign's notice of a completed envelope sets the envelope of that external number, and the signer it names (e-mail in any case), as completed; another signer stays as it was. A notice of an envelope it doesn't know is refused.</summary>
    <Fact>
    Public Sub AvisoDaDocuSignConcluiEnvelopeEAssinante()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 12100', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        ' MIN(Num_int) picks the first DocuSign integration, whether it was inserted here or
        ' already existed. The consent test uses the same rule, so both tests work on the same
        ' row.
        Dim integracao = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES ({integracao}, 'ENV12110', 'Contrato 12110', 0, 'U12110', '2024-03-01')")
        Dim envelope = CInt(api.Executar("SELECT Num_env FROM Envelopes WHERE NumExterno_env = 'ENV12110'"))
        ' Signers are attached to document rows, not to envelopes, so the envelope needs a
        ' document before any signer can be added.
        api.Executar($"INSERT INTO EnvelopesDocs (NumEnv_envd, Nome_envd, Extensao_envd, Ordem_envd) VALUES ({envelope}, 'Contrato', '*.pdf', 1)")
        ' Cross joining the envelope's documents with the two-row table gives one signer per
        ' person for each document; with the single document, that is Ana and Beto, both at status
        ' 0.
        api.Executar($"INSERT INTO EnvelopesAssinaturas (NumEnvd_enva, Email_enva, Nome_enva, Status_enva, Ordem_enva) SELECT Num_envd, e.Email, e.Nome, 0, 1 FROM EnvelopesDocs, " &
            "(SELECT 'ana12110@doze.example' AS Email, 'Ana' AS Nome UNION ALL SELECT 'beto12110@doze.example', 'Beto') e " & $"WHERE NumEnv_envd = {envelope}")

        ' The notice names Ana in upper case against her stored lower-case e-mail and does not
        ' mention Beto.
        api.Postar("DocumentosDigitais/DocuSignEnvelopeStatus", "{""envelopeId"":""ENV12110"",""status"":""completed"",""recipients"":{""signers"":[{""email"":""ANA12110@doze.example"",""status"":""completed""}]}}")

        Assert.Equal(2, CInt(api.Executar($"SELECT Status_env FROM Envelopes WHERE Num_env = {envelope}")))
        ' The LIKE on '12110' keeps the check to this test's signers, so rows named Ana or Beto
        ' elsewhere are not read.
        Assert.Equal({"Ana 2", "Beto 0"}, From nome In {"Ana", "Beto"} Select $"{nome} {api.Executar($"SELECT Status_enva FROM EnvelopesAssinaturas WHERE Nome_enva = '{nome}' AND Email_enva LIKE '%12110%'")}")
        ' ENV30810 matches no stored external number.
        Dim desconhecido = api.Cliente.PostAsync("api/v1/DocumentosDigitais/DocuSignEnvelopeStatus", New StringContent("{""envelopeId"":""ENV30810"",""status"":""completed""}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Contains("Não foi possível atualizar os valores", desconhecido.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>
    ''' ClickSign's signed notice of a closed document sets its envelope and the signer it names as completed; the same
    ''' notice with a signature that doesn't match the body, or rightly signed from an address not ClickSign's, is refused,
    ''' and one of an event not followed (upload) is answered OK; these change nothing.
    ''' </summary>
    <Fact>
    Public Sub AvisoDaClickSignConcluiEnvelopeEAssinante()
        Dim integracao = IntegracaoClickSign()
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES ({integracao}, 'REQ12140', 'Contrato 12140', 0, 'U12140', '2024-03-01')")
        Dim envelope = CInt(api.Executar("SELECT Num_env FROM Envelopes WHERE NumExterno_env = 'REQ12140'"))
        ' ParametroExterno_envd 'DOC12140' is the value the notice carries as document.key, while
        ' 'REQ12140' in request_signature_key matches the envelope's NumExterno_env.
        api.Executar($"INSERT INTO EnvelopesDocs (NumEnv_envd, Nome_envd, Extensao_envd, Ordem_envd, ParametroExterno_envd) VALUES ({envelope}, 'Contrato', 'pdf', 1, 'DOC12140')")
        api.Executar($"INSERT INTO EnvelopesAssinaturas (NumEnvd_enva, Email_enva, Nome_enva, Status_enva, Ordem_enva) SELECT Num_envd, 'ana12140@doze.example', 'Ana 12140', 0, 1 FROM EnvelopesDocs WHERE NumEnv_envd = {envelope}")
        ' The HMAC is computed over this exact string, so the body must be sent byte for byte as
        ' it was hashed.
        Dim corpo = "{""event"":{""name"":""close""},""document"":{""key"":""DOC12140"",""signers"":[{""request_signature_key"":""REQ12140"",""email"":""ANA12140@doze.example""}]}}"
        ' The result is "envelope status signer status", which reads "0 0" before the accepted
        ' notice and "2 2" after it.
        Dim situacao = Function() $"{api.Executar($"SELECT Status_env FROM Envelopes WHERE Num_env = {envelope}")} {api.Executar("SELECT Status_enva FROM EnvelopesAssinaturas WHERE Nome_enva = 'Ana 12140'")}"

        ' Sixty-four hex characters match the length of a SHA-256 signature, but this value
        ' doesn't match the body, so only the signature check fails.
        Dim recusado = AvisarClickSign(corpo, "close", assinatura:=New String("0"c, 64))
        Assert.Equal(Net.HttpStatusCode.BadRequest, recusado.StatusCode)
        Assert.Contains("HMAC inválido!", recusado.Content.ReadAsStringAsync().Result)
        ' This call is signed correctly, so only the address given in X-Forwarded-For differs from
        ' the accepted calls.
        Assert.Contains("IP inválido!", AvisarClickSign(corpo, "close", "10.0.12.140").Content.ReadAsStringAsync().Result)
        Assert.Equal(Net.HttpStatusCode.OK, AvisarClickSign(corpo, "upload").StatusCode)
        ' One check after all three calls shows that none of the refused or ignored notices
        ' changed either status.
        Assert.Equal("0 0", situacao())

        ' This is the same body as the refused calls, now with the right signature, the close
        ' event and the default address.
        Assert.Equal(Net.HttpStatusCode.OK, AvisarClickSign(corpo, "close").StatusCode)
        Assert.Equal("2 2", situacao())
    End Sub

    ''' <summary>
    ''' ClickSign's notice of a cancelled signature cancels the signer it names; the envelope is cancelled only once all its
    ''' signers are.
    ''' </summary>
    <Fact>
    Public Sub CancelamentoDaClickSignSoCancelaOEnvelopeComTodosOsAssinantes()
        api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES ({IntegracaoClickSign()}, 'REQ30820', 'Contrato 30820', 0, 'U30820', '2024-03-01')")
        Dim envelope = CInt(api.Executar("SELECT Num_env FROM Envelopes WHERE NumExterno_env = 'REQ30820'"))
        api.Executar($"INSERT INTO EnvelopesDocs (NumEnv_envd, Nome_envd, Extensao_envd, Ordem_envd, ParametroExterno_envd) VALUES ({envelope}, 'Contrato', 'pdf', 1, 'DOC30820')")
        ' Both signers hang off the same single document, so the envelope has exactly two signers
        ' to cancel.
        api.Executar($"INSERT INTO EnvelopesAssinaturas (NumEnvd_enva, Email_enva, Nome_enva, Status_enva, Ordem_enva) SELECT Num_envd, e.Email, e.Nome, 0, 1 FROM EnvelopesDocs, " &
            $"(SELECT 'ana30820@doze.example' AS Email, 'Ana 30820' AS Nome UNION ALL SELECT 'rui30820@doze.example', 'Rui 30820') e WHERE NumEnv_envd = {envelope}")
        ' Only the e-mail varies between calls; the document key and request key always point at
        ' this envelope.
        Dim cancelar = Function(email As String) AvisarClickSign("{""event"":{""name"":""cancel""},""document"":{""key"":""DOC30820"",""signers"":[{""request_signature_key"":""REQ30820"",""email"":""" & email & """}]}}", "cancel").StatusCode
        ' The result reads "envelope Ana Rui".
        Dim situacao = Function() $"{api.Executar($"SELECT Status_env FROM Envelopes WHERE Num_env = {envelope}")} {api.Executar("SELECT Status_enva FROM EnvelopesAssinaturas WHERE Nome_enva = 'Ana 30820'")} {api.Executar("SELECT Status_enva FROM EnvelopesAssinaturas WHERE Nome_enva = 'Rui 30820'")}"

        Assert.Equal(Net.HttpStatusCode.OK, cancelar("ana30820@doze.example"))
        ' "0 4 0": Ana is cancelled, but the envelope stays at 0 while Rui is still open.
        Assert.Equal("0 4 0", situacao())
        Assert.Equal(Net.HttpStatusCode.OK, cancelar("rui30820@doze.example"))
        ' With Rui cancelled too, every signer is at 4, so the envelope follows to 4.
        Assert.Equal("4 4 4", situacao())
    End Sub

    ''' <summary>
    ''' A notice to a ClickSign integration with settings but no HMAC secret is refused naming the missing secret.
    ''' </summary>
    <Fact>
    Public Sub AvisoDaClickSignSemSegredoHmacERecusado()
        ' This ensures a ClickSign integration that has its secret already exists before the
        ' secretless one is added.
        IntegracaoClickSign()
        ' The date 2099-12-31 is later than the one IntegracaoClickSign uses, so this becomes the
        ' ClickSign row with the greatest DataCad_int.
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) VALUES ('ClickSign', 'Sem HMAC 30830', '2099-12-31', 1)")
        Dim integracao = CInt(api.Executar("SELECT Num_int FROM Integracao WHERE Descr_int = 'Sem HMAC 30830'"))
        ' A Token setting gives the integration settings, but none of them is the HMAC secret.
        api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES ({integracao}, 'Token', 'x30830', 1)")
        ' Finally removes both rows even when the assertion fails, so later IntegracaoClickSign
        ' calls, which take the greatest DataCad_int, return to the earlier integration.
        Try
            Assert.Contains("A chave HMAC não foi informada!", AvisarClickSign("{}", "close", assinatura:="0").Content.ReadAsStringAsync().Result)
        Finally
            api.Executar($"DELETE FROM IntegracaoConfig WHERE NumInt_intc = {integracao}")
            api.Executar($"DELETE FROM Integracao WHERE Num_int = {integracao}")
        End Try
    End Sub

    ''' <summary>The latest ClickSign integration, put in with its HMAC secret when there is none.</summary>
    Private Function IntegracaoClickSign() As Integer
        ' The integration is inserted only when there is no ClickSign row at all, so repeated
        ' calls reuse whatever exists.
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'ClickSign', 'Assinatura 12140', '2099-12-13', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'ClickSign')")
        ' This picks the ClickSign row with the latest DataCad_int, which is the same rule the
        ' secretless test relies on.
        Dim integracao = CInt(api.Executar("SELECT Num_int FROM Integracao WHERE Nome_int = 'ClickSign' AND DataCad_int = (SELECT MAX(DataCad_int) FROM Integracao WHERE Nome_int = 'ClickSign')"))
        ' The secret is added only when that integration has none, so repeated calls add no
        ' duplicates and any stored secret is kept for signing.
        api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT {integracao}, 'HMAC', 'segredo12140', 1 WHERE NOT EXISTS (SELECT 1 FROM IntegracaoConfig WHERE NumInt_intc = {integracao} AND Configuracao_intc = 'HMAC')")
        Return integracao
    End Function

    ''' <summary>ClickSign's notice of an event, sent from ip and signed with the integration's secret unless a signature is given.</summary>
    Private Function AvisarClickSign(corpo As String, evento As String, Optional ip As String = "54.210.30.253", Optional assinatura As String = Nothing) As HttpResponseMessage
        ' Nothing means "sign correctly"; any value passed in, even a wrong one, is sent
        ' unchanged.
        If assinatura Is Nothing Then
            ' The secret is read back from the database rather than assumed, so an existing value
            ' other than 'segredo12140' still signs correctly.
            Dim segredo = CStr(api.Executar($"SELECT Valor_intc FROM IntegracaoConfig WHERE NumInt_intc = {IntegracaoClickSign()} AND Configuracao_intc = 'HMAC'"))
            Using hmac As New Security.Cryptography.HMACSHA256(Text.Encoding.UTF8.GetBytes(segredo))
                ' BitConverter gives "AB-01-…"; removing the dashes and lowering the case turns
                ' bytes 0xAB, 0x01 into "ab01", so the 32-byte hash becomes 64 lowercase hex
                ' characters.
                assinatura = BitConverter.ToString(hmac.ComputeHash(Text.Encoding.UTF8.GetBytes(corpo))).Replace("-", "").ToLower()
            End Using
        End If
        Dim pedido As New HttpRequestMessage(HttpMethod.Post, "api/v1/DocumentosDigitais/ClicksignEnvelopeStatus") With {.Content = New StringContent(corpo, Text.Encoding.UTF8, "application/json")}
        pedido.Headers.Add("Event", evento)
        ' The header carries the algorithm name in front of the hex digest.
        pedido.Headers.Add("Content-Hmac", "sha256=" & assinatura)
        ' X-Forwarded-For gives the sender's address; the default is the address every accepted
        ' notice in these tests uses.
        pedido.Headers.Add("X-Forwarded-For", ip)
        ' Result blocks until the response arrives, so each call finishes before the next
        ' assertion reads the database.
        Return api.Cliente.SendAsync(pedido).Result
    End Function

    ''' <summary>
    ''' DocuSign's consent code is written into the code setting of the latest DocuSign integration, made active; while
    ''' that integration has no code setting the consent is refused.
    ''' </summary>
    <Fact>
    Public Sub ConsentimentoDocuSignGravaOCodigoNaConfiguracao()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'DocuSign', 'Assinatura 21050', '2099-12-12', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'DocuSign')")
        Dim integracao = CInt(api.Executar("SELECT MIN(Num_int) FROM Integracao WHERE Nome_int = 'DocuSign'"))
        ' Each call sends the same code, so the two results differ only by whether the setting
        ' exists.
        Dim consentir = Function() api.Cliente.GetAsync("api/v1/DocumentosDigitais/DocuSignConsentimento?code=C21050").Result.StatusCode

        ' The integration has no 'Code Gererate' setting yet, so the consent must be refused.
        Assert.Equal(Net.HttpStatusCode.BadRequest, consentir())
        ' The setting starts with the value 'antigo' and is inactive, so a pass shows the call
        ' both overwrote the value and activated it.
        api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) VALUES ({integracao}, 'Code Gererate', 'antigo', 0)")
        Assert.Equal(Net.HttpStatusCode.OK, consentir())
        ' Joining the value and the active flag into one string checks both in a single
        ' comparison.
        Assert.Equal("C21050 True", api.Executar($"SELECT CAST(Valor_intc AS varchar(20)) + ' ' + CASE WHEN Ativo_intc = 1 THEN 'True' ELSE 'False' END FROM IntegracaoConfig WHERE NumInt_intc = {integracao} AND Configuracao_intc = 'Code Gererate'"))
    End Sub

    ''' <summary>
    ''' The template made on Assine Online (the signature services' stand-in) for an envelope is read back into it once
    ''' configured: the envelope of that template becomes ready to send (status 0) and keeps the template's files and signers.
    ''' </summary>
    <Fact>
    Public Sub TemplateDaAssineOnlineVaiParaOEnvelope()
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'UauApi', 'API 40200', '2024-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'UauApi')")
        api.Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) SELECT 'AssineOnLine', 'Assinatura 40200', '2099-01-01', 1 WHERE NOT EXISTS (SELECT 1 FROM Integracao WHERE Nome_int = 'AssineOnLine')")
        ' An earlier test may have added a later-dated AssineOnLine row; the credentials go onto
        ' whichever row is the latest.
        Dim integracao = CInt(api.Executar("SELECT Num_int FROM Integracao WHERE Nome_int = 'AssineOnLine' AND DataCad_int = (SELECT MAX(DataCad_int) FROM Integracao WHERE Nome_int = 'AssineOnLine')"))
        ' The stored password is AES-encrypted through the platform's cryptography service, while
        ' the plain password is what the OAuth call sends.
        Dim senha = Talledex.UAU.Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Talledex.UAU.Interfaces.Infra.Criptografia.IUAUCriptografia)().AlgorithmAes.Encriptografar("senha40200")
        ' Each pair is a setting name and its value, and each is inserted only when that
        ' integration lacks it.
        For Each configuracao In {({"username", "ana40200@doze.example"}), ({"password", senha})}
            api.Executar($"INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT {integracao}, '{configuracao(0)}', '{configuracao(1)}', 1 " &
                $"WHERE NOT EXISTS (SELECT 1 FROM IntegracaoConfig WHERE NumInt_intc = {integracao} AND Configuracao_intc = '{configuracao(0)}')")
        Next
        Dim resposta As HttpResponseMessage
        ' The signing service process is started on api.PortaAssinaturas, and a client pointed at
        ' the same local port talks to it.
        Using servico = ApiFixture.IniciarStandIn("SignatureStandIn", "SignatureStandIn.exe", api.PortaAssinaturas), assine As New HttpClient With {.BaseAddress = New Uri($"http://127.0.0.1:{api.PortaAssinaturas}/")}
            Try
                ' A password grant with the plain credentials returns the access_token that is
                ' used as the Bearer header below.
                Dim token = Newtonsoft.Json.Linq.JObject.Parse(assine.PostAsync("oauth", New FormUrlEncodedContent(New Dictionary(Of String, String) From {
                    {"grant_type", "password"}, {"username", "ana40200@doze.example"}, {"password", "senha40200"}})).Result.Content.ReadAsStringAsync().Result)("access_token")
                assine.DefaultRequestHeaders.Authorization = New Headers.AuthenticationHeaderValue("Bearer", CStr(token))
                ' The template's returned id becomes the envelope's external number, which links
                ' the two.
                Dim modelo = Newtonsoft.Json.Linq.JObject.Parse(assine.PostAsync("v1/workflow-template", New StringContent("{""type"":1,""name"":""Contrato 40200"",""template"":{""files"":[{""idFile"":40200,""name"":""Contrato""," &
                    """workflowSteps"":[{""action"":1,""signatureType"":1,""user"":{""name"":""Ana"",""email"":""ana40200@doze.example""}}]}]}}", Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result)("id")
                ' Status 1 is the starting point; the template read is expected to move it to 0.
                api.Executar($"INSERT INTO Envelopes (NumInt_env, NumExterno_env, Descricao_env, Status_env, UsrCad_env, DataCad_env) VALUES ({integracao}, '{modelo}', 'Contrato 40200', 1, 'U40200', '2024-03-01')")
                ' The request is made while the service is still running; the response is kept for
                ' the assertions after it stops.
                resposta = api.Cliente.GetAsync($"api/v1/DocumentosDigitais/AssineOnLineConfigTemplate?id={modelo}").Result
            Finally
                ' Kill in Finally stops the process even when a call throws, before Using disposes
                ' it.
                servico.Kill()
            End Try
        End Using

        ' The response body is the failure message, so a refusal shows its reason.
        Assert.True(resposta.IsSuccessStatusCode, resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal("0", CStr(api.Executar("SELECT Status_env FROM Envelopes WHERE Descricao_env = 'Contrato 40200'")))
        ' ParametrosExterno_env holds the template JSON; this reads its first file.
        Dim arquivo = Newtonsoft.Json.Linq.JObject.Parse(CStr(api.Executar("SELECT ParametrosExterno_env FROM Envelopes WHERE Descricao_env = 'Contrato 40200'")))("template")("files")(0)
        Assert.Equal("Contrato ana40200@doze.example", $"{arquivo("name")} {arquivo("workflowSteps")(0)("user")("email")}")
    End Sub
End Class
