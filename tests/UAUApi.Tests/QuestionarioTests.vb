' Integration tests for the questionnaire routes of the API. Each test follows the same pattern:
' seed rows with raw SQL through the shared fixture's Executar, post JSON to a Questionario route
' with Postar (or with the fixture's HTTP client when the status code matters), then check either
' the database with scalar queries through Executar or the response body parsed with
' Newtonsoft.Json.Linq. Each test works under its own form numbers and identifiers, and its
' queries filter by them. Several routes exchange data sets as JSON arrays of one-property
' objects: the property names a table, the first element of its array maps column names to .NET
' type names, and the elements after it are the rows.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' The Collection attribute puts this class in the xUnit collection named Api, whose test classes
''' do not run in parallel with one another.
''' </summary>
<Collection("Api")>
Public Class QuestionarioTests
    ''' <summary>
    ''' The fixture is shared by the collection and injected through the constructor; Executar runs
    ''' SQL and hands back a scalar, and Postar posts a body to a route and hands back the response
    ''' text.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new questionnaire is saved with the option ticked, which carries its weight; the unticked option is left out.</summary>
    <Fact>
    Public Sub QuestionarioGravadoGuardaAOpcaoMarcadaComSeuPeso()
        ' Form 3001 has one question with two options: 'Boa' weighing 2 and 'Ruim' weighing 0.
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (3001, 'Vistoria', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 3001, 'Limpeza', 0, 0, 1, 1)")
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 3001, 1, 'Boa', 0, 1, 0, 2, 0), (2, 3001, 1, 'Ruim', 0, 2, 0, 0, 0)")

        ' Builds one answer row for question 1 of form 3001, taking the option number and whether
        ' that option is ticked; no weight is sent, so any stored weight must come from the
        ' option.
        Dim resposta = Function(opcao As Integer, marcada As Boolean) New With {.NumPergForm_Resp = 1, .NumForm_Resp = 3001,
            .IdentQuest_Resp = "Q3001", .NumValResp_Resp = opcao, .ItemRespondido_Resp = marcada, .UsrCad_Resp = "ANA", .DataCad_Resp = "2024-05-02"}
        ' The single question reports QtdeRespostas 2 and carries exactly two answers; a later
        ' test shows that a count which disagrees with the answers carried makes the save fail.
        Dim corpo = JsonConvert.SerializeObject(New With {.ehnova_resposta = True, .quest = New With {.NumForm_Quest = 3001,
            .Identificador_Quest = "Q3001", .DataAplica_Quest = "2024-05-02", .Novo_Quest = True, .UsuarioAtual = "ANA", .ConstanteChave = "Q3001",
            .Perguntas_Quest = {New With {.Num_PergForm = 1, .NumForm_PergForm = 3001, .QtdeRespostas_PergForm = 2,
                .Respostas_PergForm = {resposta(1, True), resposta(2, False)}}}}})

        api.Postar("Questionario/GravarQuestionario", corpo)
        Assert.Equal("ANA", api.Executar("SELECT UsrCad_Quest FROM Questionario WHERE Identificador_Quest = 'Q3001' AND NumForm_Quest = 3001"))
        ' Only option 1 was ticked, so exactly one answer row is expected and option 2, sent with
        ' ItemRespondido false, must not be stored.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RespostasQuest WHERE IdentQuest_Resp = 'Q3001'")))
        ' Weight 2 equals Peso_ValResp of option 1 in ValoresResp, because the answer itself
        ' carried no weight.
        Assert.Equal(2D, CDec(api.Executar("SELECT Peso_Resp FROM RespostasQuest WHERE IdentQuest_Resp = 'Q3001' AND NumValResp_Resp = 1")))
    End Sub

    ''' <summary>A stored questionnaire saved again with another application date is stored with that date, keeping its creator.</summary>
    <Fact>
    Public Sub QuestionarioGravadoDeNovoGuardaADataDeAplicacaoEnviada()
        ' The stored questionnaire was created by ANA and applied on 2024-05-02.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, DataCad_Quest, UsrCad_Quest, Identificador_Quest, DataAplica_Quest) VALUES (32750, '2024-05-02', 'ANA', 'Q32750', '2024-05-02')")

        ' ehnova_resposta is False and the question list is empty, so only the header is updated;
        ' the request comes from BIA with application date 2024-05-10.
        api.Postar("Questionario/GravarQuestionario", JsonConvert.SerializeObject(New With {.ehnova_resposta = False, .quest = New With {.NumForm_Quest = 32750,
            .Identificador_Quest = "Q32750", .DataAplica_Quest = "2024-05-10", .UsuarioAtual = "BIA", .ConstanteChave = "Q32750", .Perguntas_Quest = New Object() {}}}))
        ' CONVERT style 120 gives yyyy-mm-dd in the first ten characters, so "2024-05-10 ANA"
        ' shows that the date changed while the creator stayed ANA even though BIA sent the
        ' request.
        Assert.Equal("2024-05-10 ANA", CStr(api.Executar("SELECT CONVERT(VARCHAR(10), DataAplica_Quest, 120) + ' ' + UsrCad_Quest FROM Questionario WHERE NumForm_Quest = 32750")))
    End Sub

    ''' <summary>Removing a questionnaire's answers deletes all of them and leaves those of another questionnaire.</summary>
    <Fact>
    Public Sub RespostasDoQuestionarioRemovidas()
        ' Two answers belong to Q11120 and one to Q11121, all under form 11120, so the route must
        ' filter by identifier as well as by form.
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES " &
            "(1, 11120, 'Q11120', 1, 1), (2, 11120, 'Q11120', 1, 2), (1, 11120, 'Q11121', 1, 3)")

        ' The route answers the JSON literal true.
        Assert.Equal("true", api.Postar("Questionario/RemoverRespostasUau", "{""num_form"":11120,""identificador"":""Q11120""}"))

        ' MAX alone could still return Q11121 if Q11120 rows survived; together with the count of
        ' 1 that follows, it proves that only the Q11121 row is left.
        Assert.Equal("Q11121", api.Executar("SELECT MAX(IdentQuest_Resp) FROM RespostasQuest WHERE NumForm_Resp = 11120"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RespostasQuest WHERE NumForm_Resp = 11120")))
    End Sub

    ''' <summary>Deleting a questionnaire, named by its constant, key and company, deletes it with its answers.</summary>
    <Fact>
    Public Sub QuestionarioExcluidoComSuasRespostas()
        ' The two identifiers differ only in their key, 7 or 8.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (11122, 'VISTORIA 7-11122'), (11122, 'VISTORIA 8-11122')")
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES (1, 11122, 'VISTORIA 7-11122', 1, 1), (1, 11122, 'VISTORIA 8-11122', 1, 2)")

        ' Constant VISTORIA, key 7 and company 11122 name the identifier 'VISTORIA 7-11122', built
        ' as constant, space, key, hyphen, company; the questionnaire with key 8 must survive.
        api.Postar("Questionario/ExcluirQuestionario", "{""num_form"":11122,""chave_coment"":""7"",""constante_coment"":""VISTORIA"",""empresa_coment"":11122}")

        ' The answers go with their questionnaire: the form's remaining questionnaire and
        ' remaining answers both belong to 'VISTORIA 8-11122'.
        Assert.Equal("VISTORIA 8-11122", api.Executar("SELECT MAX(Identificador_Quest) FROM Questionario WHERE NumForm_Quest = 11122"))
        Assert.Equal("VISTORIA 8-11122", api.Executar("SELECT MAX(IdentQuest_Resp) FROM RespostasQuest WHERE NumForm_Resp = 11122"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Questionario WHERE NumForm_Quest = 11122")))
    End Sub

    ''' <summary>Pocket questionnaires sent back as imported are stored with their remark and the importing login.</summary>
    <Fact>
    Public Sub QuestionarioPocketAtualizadoNaImportacao()
        ' The pocket row starts with remark 'Coletado' and no UsrResp_qtp.
        api.Executar("INSERT INTO QuestionarioPocket (NumForm_qtp, Identificador_qtp, UsrCad_qtp, DataCad_qtp, Obs_qtp) VALUES (11123, 'P11123', 'ANA', '2024-03-01', 'Coletado')")
        ' Data set with one table, QuestionarioImportado: a schema row of column type names
        ' followed by one data row whose remark is 'Importado'.
        Dim tabela = "[{""QuestionarioImportado"":[{""NumForm_qtp"":""System.Int16"",""Identificador_qtp"":""System.String"",""UsrCad_qtp"":""System.String""," &
            """DataCad_qtp"":""System.DateTime"",""Obs_qtp"":""System.String""},{""NumForm_qtp"":11123,""Identificador_qtp"":""P11123"",""UsrCad_qtp"":""ANA""," &
            """DataCad_qtp"":""2024-03-01T00:00:00"",""Obs_qtp"":""Importado""}]}]"

        ' ds_json travels as a string holding the data set's JSON, inside the serialized body.
        Assert.Equal("true", api.Postar("Questionario/AtualizarDadosQuestionarioPocket", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.ds_json = tabela, .login = "BIA"})))

        ' In SQL Server, concatenating a NULL gives NULL under the default setting, so the
        ' expected text requires both the new remark and UsrResp_qtp set to the login BIA.
        Assert.Equal("Importado BIA", api.Executar("SELECT Obs_qtp + ' ' + UsrResp_qtp FROM QuestionarioPocket WHERE NumForm_qtp = 11123 AND Identificador_qtp = 'P11123'"))
    End Sub

    ''' <summary>A questionnaire sent from the mobile app is saved new with its user and each answer with its weight; RetornarQuestionario reads it back with its form's question and the option answered, with its weight.</summary>
    <Fact>
    Public Sub QuestionarioDoAplicativoGravadoComSuasRespostas()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (11124, 'Vistoria', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 11124, 'Limpeza', 0, 0, 1, 1)")
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 11124, 1, 'Boa', 0, 1, 0, 2, 0), (2, 11124, 1, 'Ruim', 0, 2, 0, 0, 0)")
        ' The mobile questionnaire is serialized to a JSON string on its own, and that string
        ' becomes the Questionario property of the outer body, so the route receives JSON nested
        ' as text.
        Dim questionario = JsonConvert.SerializeObject(New With {.Identificador = "Q11124", .NumeroFormulario = 11124, .DataAplicacao = "2024-05-02", .Usuario = "ANA",
            .Formulario = New With {.NumeroFormulario = 11124, .Perguntas = {New With {.CodigoFormulario = 11124, .NumeroPergunta = 1, .Pergunta = "Limpeza",
                .TipoResposta = 0, .TipoObjeto = 0, .NumeroColunas = 1, .OrdemPergunta = 1, .Respostas = {New With {.CodigoFormulario = 11124, .NumeroPergunta = 1,
                    .Identificador = "Q11124", .NumeroValorResposta = 1, .NumeroResposta = 1, .PesoResposta = 2}}}}}})

        ' SeNovoQuestionario True asks for a new questionnaire; the route answers an object with a
        ' Sucesso flag.
        Dim resposta = JObject.Parse(api.Postar("Questionario/GravarQuestionarioMOB", JsonConvert.SerializeObject(New With {.Questionario = questionario, .Empresa = 0, .SeNovoQuestionario = True})))

        ' The whole response is passed as the failure message, so any error text the route returns
        ' shows up in the test output.
        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        Assert.Equal("ANA", api.Executar("SELECT UsrCad_Quest FROM Questionario WHERE Identificador_Quest = 'Q11124' AND NumForm_Quest = 11124"))
        ' Here PesoResposta 2 is sent and option 1 also weighs 2, so either source gives the
        ' expected weight.
        Assert.Equal(2D, CDec(api.Executar("SELECT Peso_Resp FROM RespostasQuest WHERE IdentQuest_Resp = 'Q11124' AND NumValResp_Resp = 1")))
        Dim lido = JObject.Parse(api.Postar("Questionario/RetornarQuestionario", "{""NumeroFormulario"":11124,""Identificador"":""Q11124""}"))
        ' Single requires the form to come back with exactly one question.
        Dim pergunta = lido("Formulario")("Perguntas").Single()
        Assert.Equal("ANA Limpeza", $"{lido("Usuario")} {pergunta("Pergunta")}")
        ' Each returned answer is formatted as option number and weight, so the only answer,
        ' option 1 with weight 2, gives "1 2".
        Assert.Equal({"1 2"}, pergunta("Respostas").Select(Function(r) $"{r("NumeroValorResposta")} {CDec(r("PesoResposta"))}"))
    End Sub

    ''' <summary>A questionnaire is told to have answers only when answers of its form and identifier are stored.</summary>
    <Fact>
    Public Sub QuestionarioTemRespostasSoComAsDele()
        ' A single answer exists, for form 11125 and identifier Q11125.
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES (1, 11125, 'Q11125', 1, 1)")
        ' Builds the body by concatenation and returns the raw response text, "true" or "false".
        Dim temRespostas = Function(formulario As Integer, identificador As String) api.Postar("Questionario/EncontrarRespostasPorQuestionario", "{""num_form"":" & formulario & ",""identificador"":""" & identificador & """}")

        ' Three cases: both form and identifier match, then only the form matches, then only the
        ' identifier matches; only the first finds answers.
        Assert.Equal({"true", "false", "false"}, {temRespostas(11125, "Q11125"), temRespostas(11125, "Q11126"), temRespostas(11126, "Q11125")})
    End Sub

    ''' <summary>
    ''' A questionnaire sent from the app for a service with no structure is saved, and the service's check record and its
    ''' follow-up take the status sent (approved: the follow-up goes to 100%), with the remark.
    ''' </summary>
    <Fact>
    Public Sub QuestionarioDoAppAprovaORegistroEOAcompanhamentoDoServico()
        ' Form 16001 has one question with one option weighing 1. The service check record 16001
        ' for service S16001 of company 16001 and work Q1600 starts unapproved, and its contract
        ' follow-up starts at 40% with status 0.
        For Each comando In {
            "INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (16001, 'FVS', 0, 0, 0)",
            "INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 16001, 'Prumo', 0, 0, 1, 1)",
            "INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 16001, 1, 'Ok', 0, 1, 0, 1, 0)",
            "INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Emp_ContServ, Obra_ContServ, Aprovado_ContServ) VALUES (16001, 'S16001', 16001, 'Q1600', 0)",
            "INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Serv_aec, Porc_aec, Status_aec) VALUES (16001, 16001, 1, 'S16001', 40, 0)"}
            api.Executar(comando)
        Next
        ' Unlike the mobile route, this questionnaire is sent as a nested object rather than as a
        ' JSON string; QtdeRespostas 1 matches the single answer carried.
        Dim questionario = New With {.NumForm_Quest = 16001, .Identificador_Quest = "Q16001", .DataAplica_Quest = "2024-05-02", .Novo_Quest = True,
            .UsuarioAtual = "ANA", .ConstanteChave = "Q16001", .Perguntas_Quest = {New With {.Num_PergForm = 1, .NumForm_PergForm = 16001, .QtdeRespostas_PergForm = 1,
                .Respostas_PergForm = {New With {.NumPergForm_Resp = 1, .NumForm_Resp = 16001, .IdentQuest_Resp = "Q16001", .NumValResp_Resp = 1,
                    .ItemRespondido_Resp = True, .UsrCad_Resp = "ANA", .DataCad_Resp = "2024-05-02"}}}}}

        ' status 1 with possui_estrutura False. Num_ContServ, CodServico_ContServ, empresa and
        ' obra name the check record, and Contrato_aec with Cod_aec name the follow-up row.
        api.Postar("Questionario/GravarQuestionarioAPP", JsonConvert.SerializeObject(New With {.usuario = "ANA", .empresa = 16001, .obra = "Q1600",
            .ehnova_resposta = True, .status = 1, .Num_ContServ = 16001, .CodServico_ContServ = "S16001", .Contrato_aec = 16001, .Cod_aec = 1,
            .questionario = questionario, .possui_estrutura = False, .anotacao = "Conferido"}))

        Assert.Equal("ANA", api.Executar("SELECT UsrCad_Quest FROM Questionario WHERE Identificador_Quest = 'Q16001' AND NumForm_Quest = 16001"))
        ' The expected text means Aprovado_ContServ became 1, UsrAlt_ContServ took the usuario
        ' ANA, and the remark 'Conferido' was stored.
        Assert.Equal("1 ANA Conferido", api.Executar("SELECT CAST(Aprovado_ContServ AS VARCHAR) + ' ' + UsrAlt_ContServ + ' ' + CAST(Anotacao_ContServ AS VARCHAR(20)) FROM RegistroControleServico WHERE Num_ContServ = 16001"))
        ' The follow-up moves from 40% and status 0 to 100% and status 1.
        Assert.Equal("100 1", api.Executar("SELECT CAST(Porc_aec AS VARCHAR) + ' ' + CAST(Status_aec AS VARCHAR) FROM AcompExecContrato WHERE Empresa_aec = 16001"))
    End Sub

    ''' <summary>
    ''' A questionnaire sent from the app that the questionnaire save answers with an error (a question telling of two answers
    ''' and carrying one) is answered with that error: the service's check record and its follow-up are not approved.
    ''' </summary>
    <Fact>
    Public Sub QuestionarioDoAppComErroNaoAprovaOServico()
        ' The same seed as the approving test, under form 20145, check record 40145 and company
        ' 20145.
        For Each comando In {
            "INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (20145, 'FVS', 0, 0, 0)",
            "INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 20145, 'Prumo', 0, 0, 1, 1)",
            "INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 20145, 1, 'Ok', 0, 1, 0, 1, 0)",
            "INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Emp_ContServ, Obra_ContServ, Aprovado_ContServ) VALUES (40145, 'S40145', 20145, 'Q4014', 0)",
            "INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Serv_aec, Porc_aec, Status_aec) VALUES (20145, 40145, 1, 'S40145', 40, 0)"}
            api.Executar(comando)
        Next
        ' QtdeRespostas says 2, but only one answer is carried; this mismatch is what makes the
        ' save fail.
        Dim questionario = New With {.NumForm_Quest = 20145, .Identificador_Quest = "Q40145", .DataAplica_Quest = "2024-05-02", .Novo_Quest = True,
            .UsuarioAtual = "ANA", .ConstanteChave = "Q40145", .Perguntas_Quest = {New With {.Num_PergForm = 1, .NumForm_PergForm = 20145, .QtdeRespostas_PergForm = 2,
                .Respostas_PergForm = {New With {.NumPergForm_Resp = 1, .NumForm_Resp = 20145, .IdentQuest_Resp = "Q40145", .NumValResp_Resp = 1,
                    .ItemRespondido_Resp = True, .UsrCad_Resp = "ANA", .DataCad_Resp = "2024-05-02"}}}}}

        ' Posting through the fixture's client, with the api/v1 prefix written out, gives the full
        ' HTTP response so its status code can be checked; Result blocks until the request
        ' completes.
        Dim resposta = api.Cliente.PostAsync("api/v1/Questionario/GravarQuestionarioAPP", New StringContent(JsonConvert.SerializeObject(New With {
            .usuario = "ANA", .empresa = 20145, .obra = "Q4014", .ehnova_resposta = True, .status = 1, .Num_ContServ = 40145, .CodServico_ContServ = "S40145",
            .Contrato_aec = 40145, .Cod_aec = 1, .questionario = questionario, .possui_estrutura = False, .anotacao = "Conferido"}),
            Text.Encoding.UTF8, "application/json")).Result

        ' The failure message includes the status and the body text.
        Assert.True(resposta.StatusCode = Net.HttpStatusCode.InternalServerError, $"{resposta.StatusCode} {resposta.Content.ReadAsStringAsync().Result}")
        ' After the 500, no questionnaire row exists, the check record is still 0, and the
        ' follow-up is still "40 0". The failed request left all three tables as seeded.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Questionario WHERE Identificador_Quest = 'Q40145'")))
        Assert.Equal(0, CInt(api.Executar("SELECT Aprovado_ContServ FROM RegistroControleServico WHERE Num_ContServ = 40145")))
        Assert.Equal("40 0", api.Executar("SELECT CAST(Porc_aec AS VARCHAR) + ' ' + CAST(Status_aec AS VARCHAR) FROM AcompExecContrato WHERE Empresa_aec = 20145"))
    End Sub

    ''' <summary>
    ''' The survey forms of a screen, each told answered when a questionnaire of the given identifier is stored for it;
    ''' another screen's form is left out.
    ''' </summary>
    <Fact>
    Public Sub FormulariosDaTelaComOJaRespondido()
        ' Forms 16003 and 16004 belong to screen TELA16 and form 16005 to TELA17.
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (16003, 'Satisfacao', 0, 0, 0), (16004, 'Atendimento', 0, 0, 0), (16005, 'Outra', 0, 0, 0)")
        api.Executar("INSERT INTO FormTipoPesq (NumForm_ftp, CodFrm_ftp) VALUES (16003, 'TELA16'), (16004, 'TELA16'), (16005, 'TELA17')")
        ' Both screen forms have a questionnaire, but only form 16003 has one under the identifier
        ' P16003 that is queried below.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (16003, 'P16003'), (16004, 'P16004')")

        ' Index 0 is the first table object; First gives its only property and First again that
        ' property's row array; Skip(1) drops the schema row.
        Dim linhas = JArray.Parse(api.Postar("Questionario/ConsultarFormularioPesquisa", "{""nometela_questionario"":""TELA16"",""identificador_questionario"":""P16003""}"))(0).First.First.Skip(1)
        ' Assert.Equal on sequences also checks order: 16003 is answered (1) and comes before
        ' 16004, which is not (0) because its questionnaire has another identifier; 16005 of
        ' TELA17 is absent.
        Assert.Equal({"16003 1", "16004 0"}, linhas.Select(Function(l) $"{l("Num_Form")} {l("Respondido")}"))
    End Sub

    ''' <summary>
    ''' The pocket questionnaires a login may import are its own and those with no one responsible; ImportarDadosQuestionario answers
    ''' one with its form, questions, options and stored answers; ExportarDadosQuestionario writes its header and the answers of
    ''' known options under each question's next number, with the login, and drops the pocket questionnaire.
    ''' </summary>
    <Fact>
    Public Sub QuestionarioPocketImportadoEExportado()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (19300, 'Vistoria 19300', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 19300, 'Piso', 0, 0, 1, 1), (2, 19300, 'Teto', 0, 0, 1, 2)")
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 19300, 1, 'Bom', 0, 1, 0, 1, 0), (1, 19300, 2, 'Bom', 0, 1, 0, 1, 0)")
        ' Three pocket questionnaires: 19300 held by IMP19, 19301 with no one responsible (NULL),
        ' and 19302 held by OUT19.
        api.Executar("INSERT INTO QuestionarioPocket (NumForm_qtp, Identificador_qtp, UsrCad_qtp, DataCad_qtp, Obs_qtp, UsrResp_qtp) VALUES " &
            "(19300, 'VISTORIA 19300', 'IMP19', '2026-05-01', 'Coletado', 'IMP19'), (19301, 'VISTORIA 19301', 'IMP19', '2026-05-01', 'Livre', NULL), (19302, 'VISTORIA 19302', 'OUT19', '2026-05-01', 'Outro', 'OUT19')")
        ' One answer already stored for question 1 with number 1 and observation 'antes', with no
        ' UsrCad_Resp.
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp, Observ_Resp) VALUES (1, 19300, 'VISTORIA 19300', 1, 1, 'antes')")
        ' Flattens a returned data set into a dictionary from table name to its data rows, with
        ' the schema row skipped; ToDictionary throws if a table name repeats.
        Dim tabela = Function(dados As String) JArray.Parse(dados).SelectMany(Function(t) CType(t, JObject).Properties()).ToDictionary(Function(p) p.Name, Function(p) p.Value.Skip(1).ToList())

        ' For IMP19 the route must give 19300 and 19301 but not 19302. The range filter keeps out
        ' rows other tests may leave, and OrderBy fixes the order compared.
        Assert.Equal({19300, 19301}, JArray.Parse(api.Postar("Questionario/ConsultarQuestionariosParaImportacao", "{""login"":""IMP19""}"))(0)("QuestionarioPocket").Skip(1).
            Select(Function(l) CInt(l("NumForm_qtp"))).Where(Function(n) n >= 19300 AndAlso n <= 19302).OrderBy(Function(n) n))
        ' The request names the pocket questionnaire with a QuestionarioImportado table holding
        ' one data row.
        Dim importado = tabela(api.Postar("Questionario/ImportarDadosQuestionario", JsonConvert.SerializeObject(New With {.ds_json =
            "[{""QuestionarioImportado"":[{""NumForm_qtp"":""System.Int16"",""Identificador_qtp"":""System.String""},{""NumForm_qtp"":19300,""Identificador_qtp"":""VISTORIA 19300""}]}]"})))
        ' The reply uses the table names Questionario, Formulario, PergFormulario, ValoresResp and
        ' RespostaQuest. Questions come in order Piso,Teto, one option numbered 1 for each, and
        ' the single stored answer 'antes'.
        Assert.Equal("Coletado|Vistoria 19300|Piso,Teto|1,1|antes", String.Join("|", {CStr(importado("Questionario").Single()("Obs_qtp")), CStr(importado("Formulario").Single()("Descr_Form")),
            String.Join(",", importado("PergFormulario").Select(Function(l) CStr(l("Descr_PergForm")))), String.Join(",", importado("ValoresResp").Select(Function(l) CStr(l("Num_ValResp")))), CStr(importado("RespostaQuest").Single()("Observ_Resp"))}))

        ' Builds one data row as JSON text with a leading comma, so rows can be appended right
        ' after the schema object of the RespostasQuest table.
        Dim resposta = Function(pergunta As Integer, opcao As Integer, num As Integer, obs As String) $",{{""NumPergForm_Resp"":{pergunta},""NumForm_Resp"":19300,""IdentQuest_Resp"":""VISTORIA 19300"",""NumValResp_Resp"":{opcao},""Num_Resp"":{num},""Observ_Resp"":""{obs}""}}"
        ' Three answers are exported: question 1 with option 1, question 2 with option 1, and
        ' question 2 with option 9, which has no ValoresResp row.
        api.Postar("Questionario/ExportarDadosQuestionario", JsonConvert.SerializeObject(New With {.num_form = 19300, .identificador = "VISTORIA 19300", .login = "IMP19", .mdata_aplicacao = "2026-05-02",
            .dsrespostas_quest_json = "[{""RespostasQuest"":[{""NumPergForm_Resp"":""System.Int16"",""NumForm_Resp"":""System.Int16"",""IdentQuest_Resp"":""System.String"",""NumValResp_Resp"":""System.Int32"",""Num_Resp"":""System.Int32"",""Observ_Resp"":""System.String""}" &
                resposta(1, 1, 1, "piso ok") & resposta(2, 1, 1, "teto ok") & resposta(2, 9, 2, "sem opcao") & "]}]"}))
        ' The header is written with the login IMP19 as creator and 2026-05-02 as application
        ' date.
        Assert.Equal("IMP19 2026-05-02", CStr(api.Executar("SELECT UsrCad_Quest + ' ' + CONVERT(VARCHAR(10), DataAplica_Quest, 120) FROM Questionario WHERE NumForm_Quest = 19300 AND Identificador_Quest = 'VISTORIA 19300'")))
        ' Reads one observation by question and answer number. The answer seeded before the
        ' export, question 1 number 1, must still lack a creator, and every exported answer must
        ' carry IMP19.
        Dim observacao = Function(pergunta As Integer, num As Integer) CStr(api.Executar($"SELECT Observ_Resp FROM RespostasQuest WHERE NumForm_Resp = 19300 AND NumPergForm_Resp = {pergunta} AND Num_Resp = {num} AND UsrCad_Resp {If(num = 1 AndAlso pergunta = 1, "IS NULL", "= 'IMP19'")}"))
        ' 'piso ok' was sent as number 1, but question 1 already had answer 1, so it is stored as
        ' 2. Question 2 had no answers, so 'teto ok' keeps 1.
        Assert.Equal({"antes", "piso ok", "teto ok"}, {observacao(1, 1), observacao(1, 2), observacao(2, 1)})
        ' Three rows: 'antes', 'piso ok' and 'teto ok'; the answer for option 9 was not written.
        Assert.Equal(3L, CLng(api.Executar("SELECT COUNT(*) FROM RespostasQuest WHERE NumForm_Resp = 19300")))
        ' The export also removes the pocket questionnaire.
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM QuestionarioPocket WHERE NumForm_qtp = 19300")))
    End Sub

    ''' <summary>
    ''' A screen's survey forms for a register (ConsultarFormPesquisaVinculado: those tied to the register only) and for a
    ''' supplier (ConsultarFormPesquisaVincFornecedor: all of the screen), each told answered for the identifier, with the
    ''' forms of another screen already answered for it.
    ''' </summary>
    <Fact>
    Public Sub FormulariosDaTelaVinculadosAoRegistroEAoFornecedor()
        ' Forms 19310 and 19311 belong to screen TELA19 and 19312 to TELA19B.
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (19310, 'Obra', 0, 0, 0), (19311, 'Entrega', 0, 0, 0), (19312, 'Outra', 0, 0, 0)")
        api.Executar("INSERT INTO FormTipoPesq (NumForm_ftp, CodFrm_ftp) VALUES (19310, 'TELA19'), (19311, 'TELA19'), (19312, 'TELA19B')")
        ' Only form 19310 is tied to the register REG19 on TELA19.
        api.Executar("INSERT INTO FormTipoPesqReg (NumForm_ftpR, CodFrm_ftpR, Identificador_ftpR) VALUES (19310, 'TELA19', 'REG19')")
        ' Identifier P19310 is answered for 19310 and for 19312 on the other screen, but not for
        ' 19311.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (19310, 'P19310'), (19312, 'P19310')")
        ' Posts to the given route with screen TELA19 and identifier P19310, plus an extra JSON
        ' fragment starting with a comma. Each form is formatted as number, StatusForm and
        ' Respondido, then sorted and joined with bars, so the row order of the reply does not
        ' matter.
        Dim formularios = Function(rota As String, extra As String) String.Join("|", JArray.Parse(api.Postar("Questionario/" & rota, "{""nometela_questionario"":""TELA19"",""identificador_questionario"":""P19310""" & extra & "}"))(0).First.First.Skip(1).
            Select(Function(l) $"{l("Num_Form")} {l("StatusForm")} {l("Respondido")}").OrderBy(Function(l) l))

        ' The register route leaves out 19311 because it is not tied to REG19. 19312 of TELA19B is
        ' included as answered, with StatusForm 1, while the screen's own form comes with 0.
        Assert.Equal("19310 0 1|19312 1 1", formularios("ConsultarFormPesquisaVinculado", ",""vinculo_registro"":""REG19"""))
        ' The supplier route lists every TELA19 form regardless of ties, 19311 unanswered, plus
        ' the answered 19312.
        Assert.Equal("19310 0 1|19311 0 0|19312 1 1", formularios("ConsultarFormPesquisaVincFornecedor", ""))
    End Sub

    ''' <summary>ConsultarQuestionario builds a stored questionnaire from constant, key and company: its creator, each question with its options and the one answered.</summary>
    <Fact>
    Public Sub QuestionarioMontadoPelaConstanteChaveEEmpresa()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (19320, 'Entrega 19320', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 19320, 'Chaves', 0, 0, 1, 1)")
        ' Option 1 'Sim' has order 1 and option 2 'Nao' has order 2.
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 19320, 1, 'Sim', 0, 1, 0, 1, 0), (2, 19320, 1, 'Nao', 0, 2, 0, 0, 0)")
        ' The identifier follows constant, space, key, hyphen, company: OBRA, K19320 and 19320.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest, UsrCad_Quest, DataCad_Quest) VALUES (19320, 'OBRA K19320-19320', 'ANA19', '2026-04-01')")
        ' Option 2, 'Nao', is the one answered.
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp, UsrCad_Resp) VALUES (1, 19320, 'OBRA K19320-19320', 2, 1, 'ANA19')")

        ' The request supplies constant OBRA, key K19320 and company 19320, from which 'OBRA
        ' K19320-19320' is built.
        Dim quest = JObject.Parse(api.Postar("Questionario/ConsultarQuestionario", "{""num_form"":19320,""descricao_quest"":""Entrega"",""chave_coment"":""K19320"",""constante_coment"":""OBRA"",""empresa_coment"":19320,""preencheform_para_pesquisa"":false}"))
        Dim pergunta = quest("Perguntas_Quest").Single()
        ' Novo_Quest is False because the questionnaire is already stored.
        Assert.Equal("OBRA K19320-19320 False ANA19 Chaves", $"{quest("Identificador_Quest")} {quest("Novo_Quest")} {quest("UsrCad_Quest")} {pergunta("Descr_PergForm")}")
        ' Options come back in their order, Sim then Nao, and only Nao, the stored answer, is
        ' marked answered.
        Assert.Equal({"Sim False", "Nao True"}, pergunta("Respostas_PergForm").Select(Function(r) $"{r("Descricao_Resp")} {r("ItemRespondido_Resp")}"))
    End Sub

    ''' <summary>ImportarDadosFVSQuestionario adds to the data set sent the service check record named by a REGCONTSERVICO identifier, with its company, work and service.</summary>
    <Fact>
    Public Sub DadosDaFvsDoQuestionario()
        ' INSERT ... SELECT with NOT EXISTS adds the REGCONTSERVICO link row only when it is
        ' absent. Chave_acv lists the key fields joined by hyphens, and CampoEmpresa_acv names the
        ' company field.
        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) SELECT 'REGCONTSERVICO', 'RegistroControleServico', 'Anexos_ContServ', 'Emp_ContServ', " &
            "'Num_ContServ-CodServico_ContServ-Obra_ContServ' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'REGCONTSERVICO')")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (19330, 'Construtora 19330')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (19330, 'Q1933', 'Torre 19330')")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('S19330', 'Alvenaria 19330', 'M2')")
        ' The check record's key fields are Num_ContServ 19330, CodServico_ContServ S19330 and
        ' Obra_ContServ Q1933, with company 19330.
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Emp_ContServ, Obra_ContServ, Aprovado_ContServ, Anotacao_ContServ) VALUES (19330, 'S19330', 19330, 'Q1933', 0, 'Conferir prumo')")

        ' The identifier is the constant, a space, the three key values in Chave_acv order
        ' (19330-S19330-Q1933), then -19330 for the company. The data set sent holds only a schema
        ' row, and each returned table is reduced to its first data row, or Nothing when it has
        ' none.
        Dim dados = JArray.Parse(api.Postar("Questionario/ImportarDadosFVSQuestionario", JsonConvert.SerializeObject(New With {.identificador = "REGCONTSERVICO 19330-S19330-Q1933-19330",
            .ds_questionario_json = "[{""Questionario"":[{""NumForm_qtp"":""System.Int16""}]}]"}))).SelectMany(Function(t) CType(t, JObject).Properties()).ToDictionary(Function(p) p.Name, Function(p) p.Value.Skip(1).FirstOrDefault())
        ' The FVS row carries both the check's remark and the service's description; Empresa,
        ' Obras and Composicoes each carry the described row.
        Assert.Equal("Conferir prumo Alvenaria 19330|Construtora 19330|Torre 19330|Alvenaria 19330", String.Join("|", {$"{dados("FVS")("Anotacao_ContServ")} {dados("FVS")("Descr_comp")}",
            CStr(dados("Empresa")("Desc_emp")), CStr(dados("Obras")("Descr_obr")), CStr(dados("Composicoes")("Descr_comp"))}))
    End Sub

    ''' <summary>ImportarDadosFVSQuestionario for a FVSUNIDADE identifier adds the unit of the check and the block or stage the unit stands in.</summary>
    <Fact>
    Public Sub DadosDaFvsDaUnidadeComSeuBloco()
        ' The FVSUNIDADE key has five fields: contract service number, service, work, product and
        ' unit number.
        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) SELECT 'FVSUNIDADE', 'FVSUnidade', 'Anexos_FvsUn', 'Empresa_FvsUn', " &
            "'NumContServ_FvsUn-CodServico_FvsUn-Obra_FvsUn-Prod_FvsUn-NumPer_FvsUn' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'FVSUNIDADE')")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29450, 'Construtora 29450')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29450, 'Q2945', 'Torre 29450')")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp) VALUES ('S29450', 'Reboco 29450', 'M2')")
        api.Executar("INSERT INTO RegistroControleServico (Num_ContServ, CodServico_ContServ, Emp_ContServ, Obra_ContServ, Aprovado_ContServ, Anotacao_ContServ) VALUES (29450, 'S29450', 29450, 'Q2945', 0, 'Conferir reboco')")
        api.Executar("INSERT INTO FVSUnidade (Empresa_FvsUn, Obra_FvsUn, CodServico_FvsUn, NumContServ_FvsUn, Prod_FvsUn, NumPer_FvsUn, Aprovada_FvsUn) VALUES (29450, 'Q2945', 'S29450', 29450, 29450, 1, 0)")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (29450, 'Apartamentos 29450')")
        ' The unit stands in block or stage 2 through NumObe_unid, which matches Num_obe of the
        ' ObraBlocoEtapa row below.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Identificador_unid, NumObe_unid) VALUES (29450, 29450, 1, 'Q2945', 'AP 101', 2)")
        api.Executar("INSERT INTO ObraBlocoEtapa (Empresa_obe, Obra_obe, Num_obe, Cod_obe, Descr_obe) VALUES (29450, 'Q2945', 2, 'B2', 'Bloco 2')")

        ' 29450-S29450-Q2945-29450-1 fill the five key fields in order, and the trailing 29450 is
        ' the company.
        Dim dados = JArray.Parse(api.Postar("Questionario/ImportarDadosFVSQuestionario", JsonConvert.SerializeObject(New With {.identificador = "FVSUNIDADE 29450-S29450-Q2945-29450-1-29450",
            .ds_questionario_json = "[{""Questionario"":[{""NumForm_qtp"":""System.Int16""}]}]"}))).SelectMany(Function(t) CType(t, JObject).Properties()).ToDictionary(Function(p) p.Name, Function(p) p.Value.Skip(1).FirstOrDefault())
        Assert.Equal("AP 101 Bloco 2", $"{dados("UnidadePer")("Identificador_unid")} {dados("ObraBlocoEtapa")("Descr_obe")}")

        ' A unit numbered past the smallint range (NumPer is an int column) is found as well.
        api.Executar("INSERT INTO FVSUnidade (Empresa_FvsUn, Obra_FvsUn, CodServico_FvsUn, NumContServ_FvsUn, Prod_FvsUn, NumPer_FvsUn, Aprovada_FvsUn) VALUES (29450, 'Q2945', 'S29450', 29450, 29450, 47000, 0)")
        ' 47000 is above 32767, the largest smallint.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Identificador_unid, NumObe_unid) VALUES (29450, 29450, 47000, 'Q2945', 'AP 4700', 2)")
        ' The same identifier with the unit number 47000 in the fifth key position.
        dados = JArray.Parse(api.Postar("Questionario/ImportarDadosFVSQuestionario", JsonConvert.SerializeObject(New With {.identificador = "FVSUNIDADE 29450-S29450-Q2945-29450-47000-29450",
            .ds_questionario_json = "[{""Questionario"":[{""NumForm_qtp"":""System.Int16""}]}]"}))).SelectMany(Function(t) CType(t, JObject).Properties()).ToDictionary(Function(p) p.Name, Function(p) p.Value.Skip(1).FirstOrDefault())
        Assert.Equal("AP 4700 Bloco 2", $"{dados("UnidadePer")("Identificador_unid")} {dados("ObraBlocoEtapa")("Descr_obe")}")
    End Sub

    ''' <summary>
    ''' ImportarDadosFVSQuestionario for a FVSUNIDADEESTRUTURA identifier adds the structure item of the unit's check, also
    ''' for a unit numbered past the smallint range (NumPer is an int column).
    ''' </summary>
    <Fact>
    Public Sub DadosDaFvsDaEstruturaDaUnidade()
        ' The FVSUNIDADEESTRUTURA key adds Sequencia_FvsUnEst as a sixth field after the unit
        ' number.
        api.Executar("INSERT INTO AnexoChaveVinculo (Constante_acv, Tabela_acv, CampoAnexo_acv, CampoEmpresa_acv, Chave_acv) SELECT 'FVSUNIDADEESTRUTURA', 'FVSUnidadeEstrutura', 'Anexos_FvsUnEst', 'Empresa_FvsUnEst', " &
            "'NumContServ_FvsUnEst-CodServico_FvsUnEst-Obra_FvsUnEst-Prod_FvsUnEst-NumPer_FvsUnEst-Sequencia_FvsUnEst' WHERE NOT EXISTS (SELECT 1 FROM AnexoChaveVinculo WHERE Constante_acv = 'FVSUNIDADEESTRUTURA')")
        ' Contract service number, product and unit number are all 47001, above the smallint
        ' maximum of 32767.
        api.Executar("INSERT INTO FVSUnidade (Empresa_FvsUn, Obra_FvsUn, CodServico_FvsUn, NumContServ_FvsUn, Prod_FvsUn, NumPer_FvsUn, Aprovada_FvsUn) VALUES (29450, 'Q4700', 'S47001', 47001, 47001, 47001, 0)")
        api.Executar("INSERT INTO FVSUnidadeEstrutura (Empresa_FvsUnEst, Obra_FvsUnEst, CodServico_FvsUnEst, NumContServ_FvsUnEst, Prod_FvsUnEst, NumPer_FvsUnEst, Sequencia_FvsUnEst, Tipo_FvsUnEst, CodItem_FvsUnEst, Aprovada_FvsUnEst) " &
            "VALUES (29450, 'Q4700', 'S47001', 47001, 47001, 47001, '1', 1, 'IT47001', 0)")

        ' 47001-S47001-Q4700-47001-47001-1 fill the six key fields in order, with sequence 1, and
        ' the trailing 29450 is the company.
        Dim dados = JArray.Parse(api.Postar("Questionario/ImportarDadosFVSQuestionario", JsonConvert.SerializeObject(New With {.identificador = "FVSUNIDADEESTRUTURA 47001-S47001-Q4700-47001-47001-1-29450",
            .ds_questionario_json = "[{""Questionario"":[{""NumForm_qtp"":""System.Int16""}]}]"}))).SelectMany(Function(t) CType(t, JObject).Properties()).ToDictionary(Function(p) p.Name, Function(p) p.Value.Skip(1).FirstOrDefault())
        ' The structure row comes back with its item code and the full unit number 47001.
        Assert.Equal("IT47001 47001", $"{dados("FVSUnidadeEstrutura")("CodItem_FvsUnEst")} {dados("FVSUnidadeEstrutura")("NumPer_FvsUnEst")}")
    End Sub

    ''' <summary>RetornarDataWebService answers the server's date and time.</summary>
    <Fact>
    Public Sub DataDoServidor()
        ' The route's body is a JSON date, deserialized directly into Date.
        Dim data = JsonConvert.DeserializeObject(Of Date)(api.Postar("Questionario/RetornarDataWebService", "{}"))
        ' The check holds only while the server's clock and the test machine's clock agree within
        ' a minute either way.
        Assert.InRange(data, Date.Now.AddMinutes(-1), Date.Now.AddMinutes(1))
    End Sub

    ''' <summary>
    ''' The app's questionnaire is refused, and nothing of it saved, when applied after today, and when an option whose
    ''' observation is mandatory comes with four characters or fewer (spaces, dots and commas not counted); applied today
    ''' at a later hour it is saved.
    ''' </summary>
    <Fact>
    Public Sub QuestionarioDoAplicativoRecusadoPorDataFuturaOuObservacaoCurta()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (31770, 'Vistoria', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 31770, 'Parede', 0, 0, 1, 1)")
        ' Option 'Ruim' takes an observation (ComObs 1) and requires it (ObsObrigatorio 1).
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 31770, 1, 'Ruim', 1, 1, 1, 0, 0)")
        ' Sends the mobile questionnaire with a given application date and observation and returns
        ' the parsed reply. The questionnaire is serialized to a string inside the outer body, as
        ' in the earlier mobile test.
        Dim enviar = Function(data As String, observacao As String) JObject.Parse(api.Postar("Questionario/GravarQuestionarioMOB", JsonConvert.SerializeObject(New With {.Empresa = 0, .SeNovoQuestionario = True,
            .Questionario = JsonConvert.SerializeObject(New With {.Identificador = "Q31770", .NumeroFormulario = 31770, .DataAplicacao = data, .Usuario = "ANA",
                .Formulario = New With {.NumeroFormulario = 31770, .Perguntas = {New With {.CodigoFormulario = 31770, .NumeroPergunta = 1, .Pergunta = "Parede",
                    .TipoResposta = 0, .TipoObjeto = 0, .NumeroColunas = 1, .OrdemPergunta = 1, .Respostas = {New With {.CodigoFormulario = 31770, .NumeroPergunta = 1,
                        .Identificador = "Q31770", .NumeroValorResposta = 1, .NumeroResposta = 1, .Observacao = observacao}}}}}})})))

        ' Tomorrow's date must be refused even though the observation is long enough.
        Dim futura = enviar(Date.Today.AddDays(1).ToString("yyyy-MM-dd"), "Parede trincada")
        Assert.False(futura.Value(Of Boolean)("Sucesso"))
        Assert.Contains("maior que a Data atual", futura.Value(Of String)("Mensagem"))
        ' Without spaces, dots and commas, "a. b, c" leaves "abc", three characters, which is not
        ' more than four, so it is refused; the message names the option Ruim.
        Dim curta = enviar("2024-05-02", "a. b, c")
        Assert.False(curta.Value(Of Boolean)("Sucesso"))
        Assert.Contains("O campo observação da resposta Ruim, deve ser preenchido com mais de quatro caracteres", curta.Value(Of String)("Mensagem"))
        ' Summing both counts in one query shows that neither refused attempt left a questionnaire
        ' or an answer.
        Assert.Equal(0, CInt(api.Executar("SELECT (SELECT COUNT(*) FROM Questionario WHERE Identificador_Quest = 'Q31770') + (SELECT COUNT(*) FROM RespostasQuest WHERE IdentQuest_Resp = 'Q31770')")))
        ' 23:59 today is normally later than the current time, yet it is accepted, so the date
        ' check compares days rather than times. "Parede trincada" keeps 14 characters after
        ' stripping.
        Assert.True(enviar(Date.Today.AddHours(23).AddMinutes(59).ToString("yyyy-MM-ddTHH:mm:ss"), "Parede trincada").Value(Of Boolean)("Sucesso"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM Questionario WHERE Identificador_Quest = 'Q31770'")))
    End Sub
    ''' <summary>
    ''' An answer stored by ANA on 2024-03-01 and sent again from the mobile app by BIA as a change (not a new questionnaire)
    ''' takes the new remark and keeps who answered it first and when.
    ''' </summary>
    <Fact>
    Public Sub RespostaAlteradaPeloAplicativoMantemQuemCadastrou()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (13950, 'Vistoria 13950', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 13950, 'Limpeza', 0, 0, 1, 1)")
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 13950, 1, 'Boa', 0, 1, 0, 2, 0)")
        ' ANA created the questionnaire and its answer on 2024-03-01, with observation 'antes'.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest, UsrCad_Quest, DataCad_Quest) VALUES (13950, 'Q13950', 'ANA', '2024-03-01')")
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp, Observ_Resp, UsrCad_Resp, DataCad_Resp) VALUES (1, 13950, 'Q13950', 1, 1, 'antes', 'ANA', '2024-03-01')")
        ' BIA sends the same option and answer number with observation 'depois'.
        Dim questionario = JsonConvert.SerializeObject(New With {.Identificador = "Q13950", .NumeroFormulario = 13950, .DataAplicacao = "2024-05-02", .Usuario = "BIA",
            .Formulario = New With {.NumeroFormulario = 13950, .Perguntas = {New With {.CodigoFormulario = 13950, .NumeroPergunta = 1, .Pergunta = "Limpeza",
                .TipoResposta = 0, .TipoObjeto = 0, .NumeroColunas = 1, .OrdemPergunta = 1, .Respostas = {New With {.CodigoFormulario = 13950, .NumeroPergunta = 1,
                    .Identificador = "Q13950", .NumeroValorResposta = 1, .NumeroResposta = 1, .PesoResposta = 2, .Observacao = "depois"}}}}}})

        ' SeNovoQuestionario False makes this a change to the stored questionnaire.
        Dim resposta = JObject.Parse(api.Postar("Questionario/GravarQuestionarioMOB", JsonConvert.SerializeObject(New With {.Questionario = questionario, .Empresa = 0, .SeNovoQuestionario = False})))

        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        ' ISNULL turns a missing creator or date into '-', so a cleared field shows in the text
        ' instead of making the whole concatenation NULL.
        Assert.Equal("depois ANA 2024-03-01", CStr(api.Executar("SELECT CAST(Observ_Resp AS VARCHAR(20)) + ' ' + ISNULL(UsrCad_Resp, '-') + ' ' + ISNULL(CONVERT(VARCHAR(10), DataCad_Resp, 120), '-') FROM RespostasQuest WHERE NumForm_Resp = 13950 AND Num_Resp = 1")))
    End Sub

    ''' <summary>
    ''' The answers ImportarDadosQuestionario hands the pocket come back through ExportarDadosQuestionario as they were
    ''' exported: an answer stored with no observation (as GravarQuestionarioMOB stores one) is written again with none,
    ''' beside the answer that has one, and each answer with the weight of the option answered (3 and 4), as a
    ''' questionnaire saved from the screen stores it.
    ''' </summary>
    <Fact>
    Public Sub RespostaSemObservacaoVoltaDoPocket()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form, RespObrigat_Form, Anexos_Form) VALUES (29520, 'Vistoria 29520', 0, 0, 0)")
        api.Executar("INSERT INTO PergFormulario (Num_PergForm, NumForm_PergForm, Descr_PergForm, TipoResp_PergForm, TipoObjeto_PergForm, NumColunas_PergForm, Ordem_PergForm) VALUES (1, 29520, 'Piso', 0, 0, 1, 1), (2, 29520, 'Teto', 0, 0, 1, 2)")
        ' Question 1's option 'Ruim' weighs 3 and takes an observation; question 2's option 'Bom'
        ' weighs 4.
        api.Executar("INSERT INTO ValoresResp (Num_ValResp, NumForm_ValResp, NumPerg_ValResp, Resp_ValResp, ComObs_ValResp, Ordem_ValResp, ObsObrigatorio_ValResp, Peso_ValResp, Anexos_ValResp) VALUES (1, 29520, 1, 'Ruim', 1, 1, 0, 3, 0), (1, 29520, 2, 'Bom', 0, 1, 0, 4, 0)")
        api.Executar("INSERT INTO QuestionarioPocket (NumForm_qtp, Identificador_qtp, UsrCad_qtp, DataCad_qtp, Obs_qtp, UsrResp_qtp) VALUES (29520, 'P29520', 'ANA', '2024-01-10', 'Coletado', 'ANA')")
        ' Question 1's answer has observation 'trinca' and weight 3; question 2's has no
        ' observation and weight 4.
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp, Observ_Resp, Peso_Resp) VALUES (1, 29520, 'P29520', 1, 1, 'trinca', 3), (2, 29520, 'P29520', 1, 1, NULL, 4)")

        ' Keeps the whole RespostaQuest array from the import, schema row included; Single throws
        ' if that table is missing or repeated.
        Dim exportado = JArray.Parse(api.Postar("Questionario/ImportarDadosQuestionario", JsonConvert.SerializeObject(New With {.ds_json =
            "[{""QuestionarioImportado"":[{""NumForm_qtp"":""System.Int16"",""Identificador_qtp"":""System.String""},{""NumForm_qtp"":29520,""Identificador_qtp"":""P29520""}]}]"}))).
            SelectMany(Function(t) CType(t, JObject).Properties()).Single(Function(p) p.Name = "RespostaQuest").Value
        ' Removing the stored answers first leaves each question with only the answer written
        ' back, since an export adds an answer under the question's next number.
        api.Postar("Questionario/RemoverRespostasUau", "{""num_form"":29520,""identificador"":""P29520""}")
        ' The exported array is wrapped again under the table name RespostasQuest, the name the
        ' export route reads, which differs from the RespostaQuest name the import writes.
        api.Postar("Questionario/ExportarDadosQuestionario", JsonConvert.SerializeObject(New With {.num_form = 29520, .identificador = "P29520", .login = "ANA", .mdata_aplicacao = "2024-02-04",
            .dsrespostas_quest_json = New JArray(New JObject(New JProperty("RespostasQuest", exportado))).ToString()}))

        ' Shows a missing observation as '-' and casts the weight to INT so that 3 prints without
        ' decimal places.
        Dim observacao = Function(pergunta As Integer) CStr(api.Executar($"SELECT ISNULL(CAST(Observ_Resp AS VARCHAR(20)), '-') + ' ' + CAST(CAST(Peso_Resp AS INT) AS VARCHAR) FROM RespostasQuest WHERE NumForm_Resp = 29520 AND IdentQuest_Resp = 'P29520' AND NumPergForm_Resp = {pergunta}"))
        Assert.Equal({"trinca 3", "- 4"}, {observacao(1), observacao(2)})
    End Sub

    ''' <summary>Deleting a questionnaire deletes its pocket copy and leaves the pocket copy of another questionnaire of the same form.</summary>
    <Fact>
    Public Sub QuestionarioExcluidoLevaSoASuaCopiaPocket()
        ' Two questionnaires of form 29473 whose identifiers differ only in their key, each with a
        ' pocket copy under the same identifier.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (29473, 'VISTORIA 7-29473'), (29473, 'VISTORIA 8-29473')")
        api.Executar("INSERT INTO QuestionarioPocket (NumForm_qtp, Identificador_qtp, UsrCad_qtp, DataCad_qtp) VALUES (29473, 'VISTORIA 7-29473', 'ANA', '2024-03-01'), (29473, 'VISTORIA 8-29473', 'ANA', '2024-03-01')")

        ' Key 7 with constant VISTORIA and company 29473 names 'VISTORIA 7-29473'.
        api.Postar("Questionario/ExcluirQuestionario", "{""num_form"":29473,""chave_coment"":""7"",""constante_coment"":""VISTORIA"",""empresa_coment"":29473}")

        ' One pocket copy remains, and the next check shows it is the one for key 8.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM QuestionarioPocket WHERE NumForm_qtp = 29473")))
        Assert.Equal("VISTORIA 8-29473", api.Executar("SELECT MAX(Identificador_qtp) FROM QuestionarioPocket WHERE NumForm_qtp = 29473"))
    End Sub
End Class
