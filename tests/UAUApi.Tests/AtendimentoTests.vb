' Drives the service-ticket and pendency routes under Atendimento/ over HTTP and checks both the
' answers and the database rows they leave behind. Most tests seed rows with SQL through the
' shared fixture, post a hand-built JSON body, then read the result back either through another
' route or with a direct query. Each test works in its own numeric key range (7000, 14000, 66030
' and so on), and some inserts are guarded with WHERE NOT EXISTS, because every test writes to the
' same database. Query routes answer an array whose first element holds a named table; its first
' row is always skipped before comparing. Mail tests register a sending account before the call
' and inspect the delivered mail after it.
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Being in the Api collection gives these tests the one shared fixture instance, and xUnit runs
''' the tests of a collection one after another, so rows seeded by one test stay in the database for
''' the next; the separate key ranges keep them from matching each other's queries.
''' </summary>
<Collection("Api")>
Public Class AtendimentoTests
    ''' <summary>
    ''' The collection fixture, through which every SQL statement, HTTP post and mail check in this
    ''' class goes.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    ''' <summary>
    ''' xUnit builds a fresh instance of the class for each test and passes in the same fixture
    ''' every time, so only the field, not the data, is per test.
    ''' </summary>
    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A person's service tickets come with their category's description; by the web's categories, only those of categories the web shows.</summary>
    <Fact>
    Public Sub AtendimentosDaPessoaComACategoria()
        ' Two people are seeded so that the ticket of 7007 shows both routes filter by the person
        ' code sent, not just by category.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7006, 'Cliente Atendido'), (7007, 'Outro Cliente')")
        ' Two categories with distinct descriptions, so the description in each answer row proves
        ' the join to the ticket's own category.
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger) VALUES ('AT7000', 'Reclamacao 7000'), ('AT7001', 'Elogio 7001')")
        ' Only AT7001 is registered for the web configuration, which is what makes the
        ' by-web-categories route drop the AT7000 ticket.
        api.Executar("INSERT INTO CategComentAtendimentoUAUWEB (NumCfgAtdWeb_CatAtdWeb, CodComentario_CatAtdWeb) VALUES (7000, 'AT7001')")
        ' Person 7006 gets one ticket in each category with different statuses, and 7007 gets one
        ' in AT7000 that neither route may return for 7006.
        api.Executar("INSERT INTO Atendimento (Num_atd, CodCateg_atd, Descr_atd, Status_atd, CodPes_atd) VALUES " &
            "(7000, 'AT7000', 'Infiltracao', 0, 7006), (7001, 'AT7001', 'Entrega rapida', 1, 7006), (7002, 'AT7000', 'Outro', 0, 7007)")

        ' Each case pairs a route name with the expected sorted "number description" texts; worked
        ' through the seed, by person gives tickets 7000 and 7001, by web categories only 7001,
        ' since AT7000 is not registered.
        For Each caso In {({"ConsultarAtendimentoPorPessoa", "7000 Reclamacao 7000|7001 Elogio 7001"}), ({"ConsultarAtendimentoPorCategoriasUauWeb", "7001 Elogio 7001"})}
            ' The answer is parsed as an array whose element 0 carries the rows under MyTable; the
            ' first of those rows is not compared, as in every table read in this file.
            Dim linhas = JArray.Parse(api.Postar("Atendimento/" & caso(0), "{""codigo_pessoa"":7006}"))(0)("MyTable").Skip(1)
            ' Sorting the formatted rows before joining makes the check independent of the order
            ' the server returns them in; "7000 ..." sorts before "7001 ...".
            Assert.Equal(caso(1), String.Join("|", linhas.Select(Function(l) $"{l("Num_atd")} {l("Desc_cger")}").OrderBy(Function(t) t)))
        Next
    End Sub

    ''' <summary>A pendency's notes: GravaObsPend writes them, BuscarNumPedObserv answers the next number, AlterarObservPend changes one's text, GravaUltimaObsConcluida marks the latest open one as the conclusion (which ConsultaPendObsConclusao answers), ExcluirObservPend deletes one.</summary>
    <Fact>
    Public Sub ObservacoesDaPendencia()
        ' The three fields that key a pendency (responsible, launch time, number) in the names the
        ' note body uses; every note below shares them, so all belong to pendency 14000 of resp14.
        Dim chave = """quemrpen_pdo"":""resp14"",""qdolpen_pdo"":""2026-03-02T08:00:00"",""numpen_pdo"":14000"
        ' Builds one note body; doubled braces in the interpolated string are literal JSON braces.
        ' Calls that only need the key (next number, delete) still send the whole note with empty
        ' text.
        Dim nota = Function(num As Integer, texto As String, cad As String) $"{{""pendobs_info"":{{""num_pdo"":{num},{chave},""usrcad_pdo"":""resp14"",""obs_pdo"":""{texto}"",""datacad_pdo"":""{cad}"",""visiveluauweb_pdo"":1,""tipo_pdo"":0}}}}"
        ' Reads the notes back by the pendency key, which this route takes under the pendency's
        ' own field names (quemr_pen, qdol_pen, num_pen), formatting each as "number text type"
        ' and sorting them.
        Dim obs = Function() String.Join("|", JArray.Parse(api.Postar("Atendimento/ConsultarObsPendPorChave", "{""quemr_pen"":""resp14"",""qdol_pen"":""2026-03-02T08:00:00"",""num_pen"":14000}"))(0)("MyTable").Skip(1).
            Select(Function(l) $"{l("Num_pdo")} {l("Obs_pdo")} {l("Tipo_pdo")}").OrderBy(Function(t) t))

        ' Two notes with creation times an hour apart, so note 2 is the latest when the conclusion
        ' is marked.
        api.Postar("Atendimento/GravaObsPend", nota(1, "Primeira", "2026-03-02T10:00:00"))
        api.Postar("Atendimento/GravaObsPend", nota(2, "Segunda", "2026-03-02T11:00:00"))
        ' With notes 1 and 2 stored the route answers the bare text 3; the note number sent (0)
        ' and its text are not what it answers.
        Assert.Equal("3", api.Postar("Atendimento/BuscarNumPedObserv", nota(0, "", "2026-03-02T08:00:00")))
        ' The same key and number 1 with new text select the note to change; its creation time is
        ' sent unchanged.
        api.Postar("Atendimento/AlterarObservPend", nota(1, "Primeira revista", "2026-03-02T10:00:00"))
        ' Marking the conclusion takes only the pendency key wrapped in pend_info; the next
        ' assertion shows it is note 2, the later of the two, that changes type.
        api.Postar("Atendimento/GravaUltimaObsConcluida", "{""pend_info"":{""quemr_pen"":""resp14"",""qdol_pen"":""2026-03-02T08:00:00"",""num_pen"":14000}}")
        ' Note 1 keeps type 0 with its revised text while note 2 now has type 2, the type the
        ' resolving tests below also look for as a conclusion note.
        Assert.Equal("1 Primeira revista 0|2 Segunda 2", obs())
        ' This route answers a single object, not an array of tables, so it is parsed as JObject
        ' and read by lower-case field names.
        Dim conclusao = JObject.Parse(api.Postar("Atendimento/ConsultaPendObsConclusao", "{""quemr_pen"":""resp14"",""qdol_pen"":""2026-03-02T08:00:00"",""num_pen"":14000}"))
        Assert.Equal("2 Segunda", $"{conclusao("num_pdo")} {conclusao("obs_pdo")}")
        ' Deleting is asked by key and number 1 alone; afterwards only note 2 remains and it keeps
        ' type 2, so deleting one note does not disturb the conclusion mark.
        api.Postar("Atendimento/ExcluirObservPend", nota(1, "", "2026-03-02T10:00:00"))
        Assert.Equal("2 Segunda 2", obs())
    End Sub

    ''' <summary>GravarAvaliacaoAtendimento stores a ticket's rating (acao Inserir) and changes it (Alterar); ConsultarAvaliacaoAtendimento reads it back.</summary>
    <Fact>
    Public Sub AvaliacaoDoAtendimento()
        ' acao 0 inserts the rating; ticket number and rating go as JSON strings even though they
        ' are numbers.
        api.Postar("Atendimento/GravarAvaliacaoAtendimento", "{""num_atend"":""14000"",""avaliacao"":""4"",""descricao"":""Bom"",""acao"":0}")
        ' acao 1 changes the same ticket's rating from 4 to 2 and its description.
        api.Postar("Atendimento/GravarAvaliacaoAtendimento", "{""num_atend"":""14000"",""avaliacao"":""2"",""descricao"":""Demorou"",""acao"":1}")
        ' Index 1 of MyTable is the first row after the one every read here skips.
        Dim linha = JArray.Parse(api.Postar("Atendimento/ConsultarAvaliacaoAtendimento", "{""codigo_atend"":14000}"))(0)("MyTable")(1)
        Assert.Equal("2 Demorou", $"{linha("Avaliacao_aa")} {linha("Descr_aa")}")
        ' One row for ticket 14000 shows the change rewrote the stored rating instead of adding a
        ' second one.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM AvaliacaoAtendimento WHERE Num_aa = 14000")))
    End Sub

    ''' <summary>AlterarResponsPend moves a pendency to another person: the old one goes, a new one with the same text and launch time is theirs, noticed at the hour of the move on the 24-hour clock, its workflow step and notes follow; an unknown pendency answers false.</summary>
    <Fact>
    Public Sub TransfereAPendencia()
        ' The new responsible must be a known user; the representative flags are set to 0.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('depois14', 'Novo Responsavel', 0, 0)")
        ' The pendency to move is keyed by antes14, its launch time and number 14001; all three
        ' are what the move call sends.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('antes14', '2026-04-01 09:00:00', 14001, 'Vistoria 14001', 'lanc14', '2026-04-10', 0, 0, '14001', 1)")
        ' A workflow step row points at the pendency by the same three fields, so it must follow
        ' the pendency to its new key.
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES (14001, 1, 'antes14', 'antes14', '2026-04-01 09:00:00', 14001)")
        ' A note stored under the old key, whose text is looked for under the new one afterwards.
        api.Executar("INSERT INTO PendenciaObs (Num_pdo, QuemRPen_pdo, QdoLPen_pdo, NumPen_pdo, UsrCad_pdo, Obs_pdo, DataCad_pdo, VisivelUAUweb_pdo, Tipo_pdo) " &
            "VALUES (1, 'antes14', '2026-04-01 09:00:00', 14001, 'lanc14', 'Levar escada', '2026-04-01 09:30:00', 0, 0)")

        ' antes and depois bracket the call so the stored notice time can be compared with the
        ' minute at either end.
        Dim antes = Date.Now
        ' The route answers the bare JSON literal true on success.
        Assert.Equal("true", api.Postar("Atendimento/AlterarResponsPend", "{""num_pend"":14001,""quem_r"":""antes14"",""qdo_l"":""2026-04-01T09:00:00"",""novo_resp"":""depois14""}"))
        Dim depois = Date.Now
        ' No row of antes14 remains: a row left under the old key would mean the pendency was
        ' copied, not moved.
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'antes14'")))
        ' The new pendency is found by its text and unchanged launch time because its number under
        ' depois14 need not be 14001; that number is used by the checks below.
        Dim num = api.Executar("SELECT Num_pen FROM Pendencia WHERE QuemR_Pen = 'depois14' AND Desc_pen = 'Vistoria 14001' AND QdoL_pen = '2026-04-01 09:00:00'")
        Assert.NotNull(num)
        ' The notice hour is the minute of the move: the one before or after the call, also across midnight.
        Dim hora = Function(d As Date) New TimeSpan(d.Hour, d.Minute, 0)
        ' Stored notice time against hour and minute of the clock at either end; worked: a call
        ' starting at 15:59:59 and ending at 16:00:01 passes with 15:59 or 16:00, and a 24-hour 15
        ' would fail if stored as 3.
        Assert.Contains(CDate(api.Executar("SELECT HrAviso_pen FROM Pendencia WHERE QuemR_Pen = 'depois14'")).TimeOfDay, {hora(antes), hora(depois)})
        ' The step row now carries the number the pendency got under depois14, not the old one.
        Assert.Equal(CLng(num), CLng(api.Executar("SELECT NumPen_pwfp FROM PassoWorkflowPend WHERE NumVtwf_pwfp = 14001 AND QuemRPen_pwfp = 'depois14'")))
        ' The note is found under the new responsible and new number with its text intact.
        Assert.Equal("Levar escada", api.Executar($"SELECT Obs_pdo FROM PendenciaObs WHERE QuemRPen_pdo = 'depois14' AND NumPen_pdo = {num}"))

        ' Repeating the same move answers false: nothing is left under antes14 to move, and the
        ' checks above show depois14 already holds it.
        Assert.Equal("false", api.Postar("Atendimento/AlterarResponsPend", "{""num_pend"":14001,""quem_r"":""antes14"",""qdo_l"":""2026-04-01T09:00:00"",""novo_resp"":""depois14""}"))
    End Sub

    ''' <summary>GerarPendencia writes a pendency for a UAU user, launched today by the signed-in user, and answers its number; an unknown user and an inactive one (Status_usr 1) get no pendency.</summary>
    <Fact>
    Public Sub GeraPendenciaParaUmUsuario()
        ' GerarPendencia is called only after api.Permitir for GEPENDEN, the program code that the
        ' UsrProg rows of the resolving tests also grant.
        api.Permitir("GEPENDEN")
        ' The destination exists with no Status_usr given, unlike the inactive user seeded further
        ' down with Status_usr 1.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('dest14', 'Destino', 0, 0)")
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger) VALUES ('PD14000', 'Medicao 14000')")
        ' The body is the same for the three calls; only the destination login changes, so the
        ' user alone decides each outcome.
        Dim pedido = Function(usuario As String) "{""usuariouau_destino"":""" & usuario & """,""data_prevista"":""2026-05-20T00:00:00"",""data_aviso"":""2026-05-18T00:00:00""," &
            """hora_aviso"":""2026-05-18T08:30:00"",""mensagem"":""Conferir medicao 14000"",""categoria"":""PD14000""}"

        ' The raw answer is kept so it can be both parsed for Sucesso and searched for the new
        ' number.
        Dim texto = api.Postar("Atendimento/GerarPendencia", pedido("dest14"))
        Assert.True(JObject.Parse(texto).Value(Of Boolean)("Sucesso"), texto)
        ' QuemL_pen is TESTES, the API's login, which the body never sends; the category and
        ' expected date come from the body.
        Dim num = api.Executar("SELECT Num_pen FROM Pendencia WHERE QuemR_Pen = 'dest14' AND QuemL_pen = 'TESTES' AND Desc_pen = 'Conferir medicao 14000' AND CodCateg_pen = 'PD14000' AND DtPrev_pen = '2026-05-20'")
        Assert.NotNull(num)
        ' The answer text contains the number the pendency was written under.
        Assert.Contains(CStr(num), texto)

        ' api.Cliente is used directly, under the api/v1/ prefix, wherever the test needs the
        ' status code and body of a refused call.
        Dim resposta = api.Cliente.PostAsync("api/v1/Atendimento/GerarPendencia", New StringContent(pedido("ninguem14"), Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        ' The refusal message is compared whole after trimming surrounding whitespace.
        Assert.Equal("O usuário UAU de destino 'ninguem14' é inválido, inexistente ou está inativo.", resposta.Content.ReadAsStringAsync().Result.Trim())
        ' The unknown login was refused before anything was written.
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'ninguem14'")))

        ' An existing user with Status_usr 1 is refused exactly as the unknown one, so the check
        ' covers inactivity, not just existence.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('U47002', 'Inativo 47002', 1, 0, 0)")
        resposta = api.Cliente.PostAsync("api/v1/Atendimento/GerarPendencia", New StringContent(pedido("U47002"), Text.Encoding.UTF8, "application/json")).Result
        ' Same message text as for the unknown user.
        Assert.Equal("O usuário UAU de destino 'U47002' é inválido, inexistente ou está inativo.", resposta.Content.ReadAsStringAsync().Result.Trim())
        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'U47002'")))
    End Sub

    ''' <summary>ManterPendencia writes a new pendency (number 0) under the next number of its responsible and launch time (ConsultarPendencia reads it back), and answers false, writing nothing, for one that has a number.</summary>
    <Fact>
    Public Sub MantemPendenciaNova()
        ' Pendency 1 already exists under mant14 at this launch time, so the new one must be
        ' numbered after it.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('mant14', '2026-06-01 08:00:00', 1, 'Primeira 14', 'lanc14', '2026-06-05', 0, 0, '', 1)")
        ' num 0 asks for a new pendency; gera_email and gera_aviso false keep mail and notices out
        ' of this test.
        Dim pedido = Function(num As Integer, texto As String) "{""pend_info"":{""quemr_pen"":""mant14"",""qdol_pen"":""2026-06-01T08:00:00"",""num_pen"":" & num & ",""desc_pen"":""" & texto & """," &
            """queml_pen"":""lanc14"",""dtprev_pen"":""2026-06-09T00:00:00"",""status_pen"":0,""comemail_pen"":0,""numdoc_pen"":"""",""empresa_pen"":1,""dtaviso_pen"":""2026-06-08T00:00:00"",""hraviso_pen"":""2026-06-08T09:00:00""}," &
            """chave_vinculo"":"""",""gera_email"":false,""gera_aviso"":false,""usuario_logado"":""lanc14""}"

        ' Number 0 sent, pendency stored as 2: the next number for this responsible and launch
        ' time, past the seeded 1.
        Assert.Equal("true", api.Postar("Atendimento/ManterPendencia", pedido(0, "Segunda 14")))
        Assert.Equal("Segunda 14", api.Executar("SELECT Desc_pen FROM Pendencia WHERE QuemR_Pen = 'mant14' AND Num_pen = 2"))
        ' Reading a pendency takes number, launch time and responsible, and answers one object
        ' with lower-case field names.
        Dim lida = JObject.Parse(api.Postar("Atendimento/ConsultarPendencia", "{""numero"":2,""data_lancamento"":""2026-06-01T08:00:00"",""responsavel_resolucao"":""mant14""}"))
        ' numvtwf_pen 0 shows a pendency written this way is linked to no workflow instance;
        ' queml_pen comes from the body.
        Assert.Equal("Segunda 14 lanc14 0", $"{lida("desc_pen")} {lida("queml_pen")} {lida("numvtwf_pen")}")
        ' A body that carries number 2, now taken, answers false.
        Assert.Equal("false", api.Postar("Atendimento/ManterPendencia", pedido(2, "Outra 14")))
        ' Still two rows under mant14: the refused call neither added a row nor overwrote pendency
        ' 2.
        Assert.Equal(2L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'mant14'")))
    End Sub

    ''' <summary>GravarAtendimento opens a ticket for a person in a category with a workflow: the ticket is written with its workflow link and the workflow's step gives its responsible a pendency; the answer carries the ticket's number. A category with no workflow is refused. The ticket, its client, the link's pendencies and the category's workflow, number and expected end are then read back.</summary>
    <Fact>
    Public Sub GravaAtendimentoComWorkflow()
        ' The client whose name ends up in the pendency description.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (14000, 'Cliente 14000')")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('wf14', 'Passo 14000', 0, 0)")
        ' AT14000 points at workflow link 14000; AT14001 has NULL there, which is what makes it a
        ' category with no workflow.
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, NumVcwf_CGer) VALUES ('AT14000', 'Assistencia 14000', 14000), ('AT14001', 'Sem fluxo 14001', NULL)")
        ' The link row that the category's number refers to.
        api.Executar("INSERT INTO VinculoCategoriaWorkFlow (Num_vcwf, Tipo_vcwf) VALUES (14000, 0)")
        ' The channel numbered in the ticket body's numccm_atd.
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, UsrCad_Ccm, DataCad_Ccm, AtInat_Ccm) VALUES (14000, 'Telefone 14000', 'wf14', '2026-01-01', 0)")
        ' Workflow 1 of link 14000 with a term of 5, the value the expected end read below is
        ' derived from.
        api.Executar("INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES (14000, 1, '2026-01-01', 'wf14', 5)")
        ' Its only step: responsible wf14, note Vistoriar, end time 2, no mail.
        api.Executar("INSERT INTO PassoWorkflow (NumVcwf_pwf, NumWorkflow_pwf, NumPasso_pwf, UsrResp_pwf, Obs_pwf, ComEmail_pwf, TempoTermino_pwf, UsrCad_pwf, DataCad_pwf, Decisao_pwf, VisivelUAUweb_pwf, MultiplaResposta_pwf) " &
            "VALUES (14000, 1, 1, 'wf14', 'Vistoriar', 0, 2, 'wf14', '2026-01-01', 0, 0, 0)")
        ' The step's sequence row leaves NumSeq_pwfs NULL, as the first step of every sequence
        ' seeded in this file does.
        api.Executar("INSERT INTO PassoWorkFlowSeq (NumPasso_pwfs, NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs, NumSeq_pwfs, Caminho_pwfs) VALUES (1, 1, 14000, 1, NULL, 0)")
        ' Only the category changes between the accepted call and the refused one.
        Dim pedido = Function(categoria As String) "{""atendimento"":{""codcateg_atd"":""" & categoria & """,""descr_atd"":""Porta empenada 14000"",""usrrespon_atd"":""wf14"",""usrcad_atd"":""wf14""," &
            """numccm_atd"":14000,""codpes_atd"":14000,""retoraten_atd"":0,""datacad_atd"":""2026-07-01T10:00:00""}}"

        ' The answer text is kept to look for the ticket's number in it.
        Dim texto = api.Postar("Atendimento/GravarAtendimento", pedido("AT14000"))
        ' The ticket is found by person, text and category with status 0, so it was written open.
        Dim num = api.Executar("SELECT Num_atd FROM Atendimento WHERE CodPes_atd = 14000 AND Descr_atd = 'Porta empenada 14000' AND CodCateg_atd = 'AT14000' AND Status_atd = 0")
        Assert.NotNull(num)
        Assert.Contains(CStr(num), texto)
        ' NumVtwf_atd is the ticket's own workflow instance number, distinct from the category
        ' link 14000; it keys the step's pendency row.
        Dim vinculo = api.Executar($"SELECT NumVtwf_atd FROM Atendimento WHERE Num_atd = {num}")
        ' The workflow's step 1 gave its pendency to wf14, the step's responsible.
        Assert.Equal("wf14", api.Executar($"SELECT QuemRPen_pwfp FROM PassoWorkflowPend WHERE NumVtwf_pwfp = {vinculo} AND NumPasso_pwfp = 1"))
        ' One pendency whose text starts with IDENTIFICADOR: PESSOAS, the person's code and name,
        ' and ends with the step note; the LIKE wildcard allows whatever lies between.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'wf14' AND Desc_pen LIKE 'IDENTIFICADOR: PESSOAS 14000 Cliente 14000%Vistoriar' AND CodCateg_pen = 'AT14000'")))
        ' Returns the first data row (index 1) of MyTable from a route.
        Dim linha = Function(rota As String, corpo As String) JArray.Parse(api.Postar("Atendimento/" & rota, corpo))(0)("MyTable")(1)
        ' The link's pendencies are read with the ticket's instance number.
        Dim passo = linha("ConsultarPendenciasPorNumeroVinculo", $"{{""numero_vinculo"":{vinculo}}}")
        ' Responsible wf14, step 1, status 0: open.
        Assert.Equal("wf14 1 0", $"{passo("QuemR_Pen")} {passo("NumPasso_pwfp")} {passo("Status_pen")}")
        ' Both ticket reads are checked for the same text and category description.
        For Each rota In {"ConsultarAtendimento", "ConsultarAtendimentoDetalhadoPorChave"}
            Dim atendimento = linha(rota, $"{{""codigo_atendimento"":{num}}}")
            Assert.Equal("Porta empenada 14000 Assistencia 14000", $"{atendimento("Descr_atd")} {atendimento("Desc_cger")}")
        Next
        ' The client read back for the ticket is the seeded person.
        Assert.Equal("Cliente 14000", CStr(linha("ConsultarClienteAtendimento", $"{{""codigo_atendimento"":{num}}}")("Nome_pes")))
        ' From a category to its link number, answered as bare text.
        Assert.Equal("14000", api.Postar("Atendimento/ConsultarNumeroVinculoCategoriaDeComentarioComWorkFlow", "{""codigo_categoria"":""AT14000""}"))
        ' From the link to its workflow number, 1.
        Assert.Equal("1", api.Postar("Atendimento/ConsultarNumeroWorkFlowVinculado", "{""numerovinculo_workflow"":14000}"))
        ' The expected end answered by the route is compared on its date part only with the one
        ' stored on the ticket; the answer is a JSON date string.
        Assert.Equal(CDate(api.Executar($"SELECT DataPrevista_atd FROM Atendimento WHERE Num_atd = {num}")).Date,
                     JsonConvert.DeserializeObject(Of Date)(api.Postar("Atendimento/ConsultarDataPrevistaDeTerminoAtendimento", "{""numerovinculo_workflow"":14000,""numero_workflow"":1}")).Date)

        ' The category without a workflow goes through api.Cliente to read the refusal.
        Dim resposta = api.Cliente.PostAsync("api/v1/Atendimento/GravarAtendimento", New StringContent(pedido("AT14001"), Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
        ' A Bad Request whose body names the missing workflow.
        Assert.Contains("não possui workflow", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>GerenciaManutencaoPendencia resolves a pendency: its status and resolution time change and the note given becomes its conclusion note; a responsible with no right to alter pendencies is refused and the pendency stays open.</summary>
    <Fact>
    Public Sub ResolvePendencia()
        ' Two responsibles; only gm14 is given a UsrProg row for GEPENDEN (126), gm14b none.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('gm14', 'Resolve 14', 0, 0), ('gm14b', 'Sem direito 14', 0, 0)")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('gm14', 'GEPENDEN', 126)")
        ' One open pendency for each, same launch time and number 1, so the bodies differ only by
        ' the user.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('gm14', '2026-08-03 08:00:00', 1, 'Trocar vidro 14', 'lanc14', '2026-08-07', 0, 0, '', 1), ('gm14b', '2026-08-03 08:00:00', 1, 'Trocar porta 14', 'lanc14', '2026-08-07', 0, 0, '', 1)")
        ' status_pen 1 with qdor_pen asks for resolution; the note goes with tipo_pdo 0 and
        ' pendpasso_info repeats the pendency key.
        Dim pedido = Function(usuario As String) "{""pend_info"":{""quemr_pen"":""" & usuario & """,""qdol_pen"":""2026-08-03T08:00:00"",""num_pen"":1,""desc_pen"":""Trocar vidro 14"",""queml_pen"":""lanc14""," &
            """qdor_pen"":""2026-08-05T16:00:00"",""dtprev_pen"":""2026-08-07T00:00:00"",""status_pen"":1,""comemail_pen"":0,""numdoc_pen"":"""",""empresa_pen"":1,""dtaviso_pen"":""2026-08-03T00:00:00"",""hraviso_pen"":""1900-01-01T08:00:00""}," &
            """pendobs_info"":{""num_pdo"":1,""quemrpen_pdo"":""" & usuario & """,""qdolpen_pdo"":""2026-08-03T08:00:00"",""numpen_pdo"":1,""usrcad_pdo"":""" & usuario & """,""obs_pdo"":""Vidro trocado"",""datacad_pdo"":""2026-08-05T16:00:00"",""visiveluauweb_pdo"":0,""tipo_pdo"":0}," &
            """pendpasso_info"":{""quemrpen_ppwpr"":""" & usuario & """,""qdolpen_ppwpr"":""2026-08-03T08:00:00"",""numpen_ppwpr"":1}}"

        ' The accepted resolution answers the bare literal true.
        Assert.Equal("true", api.Postar("Atendimento/GerenciaManutencaoPendencia", pedido("gm14")))
        ' Status 1 and the resolution time from qdor_pen are stored.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'gm14' AND Status_pen = 1 AND QdoR_pen = '2026-08-05 16:00:00'")))
        ' The note sent as type 0 is stored as type 2, the conclusion type.
        Assert.Equal("Vidro trocado", api.Executar("SELECT Obs_pdo FROM PendenciaObs WHERE QuemRPen_pdo = 'gm14' AND NumPen_pdo = 1 AND Tipo_pdo = 2"))

        ' gm14b is posted through api.Cliente to see the refused status.
        Dim resposta = api.Cliente.PostAsync("api/v1/Atendimento/GerenciaManutencaoPendencia", New StringContent(pedido("gm14b"), Text.Encoding.UTF8, "application/json")).Result
        ' Any status other than OK is accepted as the refusal.
        Assert.NotEqual(HttpStatusCode.OK, resposta.StatusCode)
        ' No pendency of gm14b left status 0, so the refused call changed nothing.
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'gm14b' AND Status_pen <> 0")))
    End Sub

    ''' <summary>GerarAtendimentoPorChatOnlineCliente turns a chat into a ticket for the person with the CPF given: with a one-step workflow the ticket and its pendency are closed at once and the chat is the pendency's conclusion note; an unknown category is answered as an error and writes nothing.</summary>
    <Fact>
    Public Sub AtendimentoPorChat()
        ' Cpf_pes is stored as digits only, while the body below sends the same CPF with dots and
        ' a dash, and the ticket is still written for person 14002.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes, Status_pes) VALUES (14002, 'Cliente Chat 14002', '14002140091', 0)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('chat14', 'Atendente 14', 0, 0)")
        ' AT14002 points at link 14002, whose one-step workflow is seeded in the next rows.
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, NumVcwf_CGer) VALUES ('AT14002', 'Chat 14002', 14002)")
        api.Executar("INSERT INTO VinculoCategoriaWorkFlow (Num_vcwf, Tipo_vcwf) VALUES (14002, 0)")
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, UsrCad_Ccm, DataCad_Ccm, AtInat_Ccm) VALUES (14002, 'Chat 14002', 'chat14', '2026-01-01', 0)")
        ' Term 1 for this workflow.
        api.Executar("INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES (14002, 1, '2026-01-01', 'chat14', 1)")
        ' The only step, for chat14.
        api.Executar("INSERT INTO PassoWorkflow (NumVcwf_pwf, NumWorkflow_pwf, NumPasso_pwf, UsrResp_pwf, Obs_pwf, ComEmail_pwf, TempoTermino_pwf, UsrCad_pwf, DataCad_pwf, Decisao_pwf, VisivelUAUweb_pwf, MultiplaResposta_pwf) " &
            "VALUES (14002, 1, 1, 'chat14', 'Responder', 0, 1, 'chat14', '2026-01-01', 0, 0, 0)")
        api.Executar("INSERT INTO PassoWorkFlowSeq (NumPasso_pwfs, NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs, NumSeq_pwfs, Caminho_pwfs) VALUES (1, 1, 14002, 1, NULL, 0)")
        ' Every field of dados_atendimento is a string, numbers included; CodAtd "0" and an empty
        ' Email.
        Dim pedido = Function(categoria As String) "{""dados_atendimento"":{""CPF"":""140.021.400-91"",""NomeCliente"":""Cliente Chat 14002"",""CodCategoria"":""" & categoria & """," &
            """DescAtendimento"":""Duvida do boleto 14002"",""DescChat"":""Boleto reenviado"",""UsrAtendente"":""chat14"",""CanalComunicacao"":""14002"",""Email"":"""",""CodAtd"":""0""}}"

        ' This route reports success under _Sucesso, with a leading underscore, unlike
        ' GerarPendencia's Sucesso.
        Dim resposta = JObject.Parse(api.Postar("Atendimento/GerarAtendimentoPorChatOnlineCliente", pedido("AT14002")))
        Assert.True(resposta.Value(Of Boolean)("_Sucesso"), resposta.ToString())
        ' Status 1 with DataFim_atd set means the ticket was closed at once; NumCcm_atd comes from
        ' the channel sent as the string "14002".
        Dim num = api.Executar("SELECT Num_atd FROM Atendimento WHERE CodPes_atd = 14002 AND Descr_atd = 'Duvida do boleto 14002' AND Status_atd = 1 AND DataFim_atd IS NOT NULL AND NumCcm_atd = 14002")
        Assert.NotNull(num)
        ' Status and note are cast to VARCHAR so + joins text; the join matches the note to its
        ' pendency by the three key fields, and type 2 picks the conclusion note.
        Assert.Equal("1 Boleto reenviado", CStr(api.Executar("SELECT CAST(p.Status_pen AS VARCHAR(3)) + ' ' + CAST(o.Obs_pdo AS VARCHAR(100)) FROM Pendencia p " &
            "INNER JOIN PendenciaObs o ON o.QuemRPen_pdo = p.QuemR_Pen AND o.QdoLPen_pdo = p.QdoL_pen AND o.NumPen_pdo = p.Num_pen WHERE p.QuemR_Pen = 'chat14' AND o.Tipo_pdo = 2")))

        ' Same body with a category that does not exist.
        resposta = JObject.Parse(api.Postar("Atendimento/GerarAtendimentoPorChatOnlineCliente", pedido("AT14099")))
        Assert.False(resposta.Value(Of Boolean)("_Sucesso"))
        ' The error text names the category and is searched anywhere in the answer.
        Assert.Contains("Categoria (AT14099) não existe!", resposta.ToString())
        ' Still one ticket for the person: the one from the first call.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Atendimento WHERE CodPes_atd = 14002")))
    End Sub

    ''' <summary>GerarAtendimentoPorChatOnlineCliente sends the evaluation mail of the ticket it has just closed, from the attendant's mail account, to the client's address.</summary>
    <Fact>
    Public Sub AtendimentoPorChatEnviaAvaliacao()
        ' Email_pes holds the client's address; the body's Email is empty, so the mail can only
        ' take its address from the person row.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Cpf_pes, Status_pes, Email_pes) VALUES (20260, 'Cliente Chat 20260', '20260202649', 0, 'cliente20260@example.com')")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('cht20260', 'Atendente 20260', 0, 0)")
        ' GerarAvaliacao_cger 1 is the flag that separates this category from AT14002 above.
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, NumVcwf_CGer, GerarAvaliacao_cger) VALUES ('AT20260', 'Chat 20260', 20260, 1)")
        api.Executar("INSERT INTO VinculoCategoriaWorkFlow (Num_vcwf, Tipo_vcwf) VALUES (20260, 0)")
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, UsrCad_Ccm, DataCad_Ccm, AtInat_Ccm) VALUES (20260, 'Chat 20260', 'cht20260', '2026-01-01', 0)")
        api.Executar("INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES (20260, 1, '2026-01-01', 'cht20260', 1)")
        api.Executar("INSERT INTO PassoWorkflow (NumVcwf_pwf, NumWorkflow_pwf, NumPasso_pwf, UsrResp_pwf, Obs_pwf, ComEmail_pwf, TempoTermino_pwf, UsrCad_pwf, DataCad_pwf, Decisao_pwf, VisivelUAUweb_pwf, MultiplaResposta_pwf) " &
            "VALUES (20260, 1, 1, 'cht20260', 'Responder', 0, 1, 'cht20260', '2026-01-01', 0, 0, 0)")
        api.Executar("INSERT INTO PassoWorkFlowSeq (NumPasso_pwfs, NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs, NumSeq_pwfs, Caminho_pwfs) VALUES (1, 1, 20260, 1, NULL, 0)")
        ' Inserted only when the table is empty, so whatever evaluation configuration already
        ' exists is used instead; the message is RTF holding the $#Atendimento#$ marker.
        api.Executar("INSERT INTO ConfigAvaliacaoAtendimento (Num_caa, UsrAlt_caa, Mensagem_caa, AtInat_caa, DataAlt_caa) SELECT 1, 'cht20260', '{\rtf1\ansi Atendimento $#Atendimento#$ encerrado.\par}', 0, '2026-01-01' " &
            "WHERE NOT EXISTS (SELECT 1 FROM ConfigAvaliacaoAtendimento)")
        Dim pedido = "{""dados_atendimento"":{""CPF"":""202.602.026-49"",""NomeCliente"":""Cliente Chat 20260"",""CodCategoria"":""AT20260"",""DescAtendimento"":""Duvida 20260"",""DescChat"":""Respondida""," &
            """UsrAtendente"":""cht20260"",""CanalComunicacao"":""20260"",""Email"":"""",""CodAtd"":""0""}}"

        ' The account is registered before the post, as every mail test in this file does for the
        ' login whose account sends.
        api.ContaDeEmail("cht20260")

        Dim resposta = JObject.Parse(api.Postar("Atendimento/GerarAtendimentoPorChatOnlineCliente", pedido))
        Assert.True(resposta.Value(Of Boolean)("_Sucesso"), resposta.ToString())
        ' EmailRecebido can give Nothing, and ?. turns a missing mail into a failed equality
        ' instead of a NullReferenceException.
        Assert.Equal("Avaliação de atendimento", api.EmailRecebido("cliente20260@example.com")?.Subject)
        ' The one-step ticket was closed, as in AtendimentoPorChat.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Atendimento WHERE CodPes_atd = 20260 AND Status_atd = 1")))
    End Sub

    ''' <summary>EnviarEmailInternoAlteracaoObsPendencia leaves an internal mail telling of a note's change, with the ticket, the old and the new text.</summary>
    <Fact>
    Public Sub AvisaAlteracaoDaObservacao()
        ' No rows are seeded: the body alone carries the note, the old text and the ticket number.
        api.Postar("Atendimento/EnviarEmailInternoAlteracaoObsPendencia", "{""pendobs_info"":{""num_pdo"":2,""quemrpen_pdo"":""obs14"",""qdolpen_pdo"":""2026-09-01T08:00:00"",""numpen_pdo"":14003," &
            """usrcad_pdo"":""obs14"",""obs_pdo"":""Texto novo 14003""},""oldobserv_pend"":""Texto antigo 14003"",""num_atend"":""14003""}")
        ' The internal mail row is addressed to and from obs14, the note's responsible and
        ' creator; the CAST reads the message as plain text.
        Dim mensagem = CStr(api.Executar("SELECT CAST(Msg_mail AS VARCHAR(2000)) FROM Mail WHERE To_mail = 'obs14' AND From_mail = 'obs14'"))
        ' Ticket number from num_atend.
        Assert.Contains("Atendimento: 14003", mensagem)
        ' Pendency number from numpen_pdo; both are 14003, so only the labels tell the two lines
        ' apart.
        Assert.Contains("Pendência: 14003", mensagem)
        ' The old text from oldobserv_pend.
        Assert.Contains("Valor antigo: Texto antigo 14003", mensagem)
        Assert.Contains("Novo valor: Texto novo 14003", mensagem)
    End Sub

    ''' <summary>The API login's open pendencies: ConsultarPendenciasUsuarioDestino lists all of them, ConsultarPendenciasUsuarioLogadoPorData those expected within the period, its last day at any hour; resolved ones are left out.</summary>
    <Fact>
    Public Sub PendenciasDoUsuarioDaApi()
        ' Three pendencies of TESTES: one expected at 14:00 on the period's last day, one on the
        ' next day, one in the period but resolved.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) VALUES " &
            "('TESTES', '2026-10-14 08:00:00', 1, 'Marco 14010', 'lanc14', '2031-03-31 14:00:00', 0, 0, '', 1), ('TESTES', '2026-10-14 08:00:00', 2, 'Abril 14011', 'lanc14', '2031-04-01', 0, 0, '', 1), " &
            "('TESTES', '2026-10-14 08:00:00', 3, 'Resolvida 14012', 'lanc14', '2031-03-12', 1, 0, '', 1)")
        ' This route names its table Pendencia; the descriptions are filtered by their numeric
        ' endings because TESTES also holds pendencies written by other tests.
        Dim minhas = Function(rota As String, corpo As String) String.Join("|", JArray.Parse(api.Postar("Atendimento/" & rota, corpo))(0)("Pendencia").Skip(1).
            Select(Function(l) CStr(l("Desc_pen"))).Where(Function(d) d.EndsWith(" 14010") OrElse d.EndsWith(" 14011") OrElse d.EndsWith(" 14012")).OrderBy(Function(d) d))

        ' Every open pendency of TESTES, whatever its date; the resolved one is left out.
        Assert.Equal("Abril 14011|Marco 14010", minhas("ConsultarPendenciasUsuarioDestino", "{}"))
        ' The period ends at midnight, yet the pendency due at 14:00 that day is in and the next
        ' day's is out, so the end covers the whole day.
        Assert.Equal("Marco 14010", minhas("ConsultarPendenciasUsuarioLogadoPorData", "{""data_ini"":""2031-03-01T00:00:00"",""data_fim"":""2031-03-31T00:00:00""}"))
    End Sub

    ''' <summary>ConsultarPendenciasUsuarioDestino also lists the open pendencies of the department's representative, and leaves out the ones they resolved.</summary>
    <Fact>
    Public Sub PendenciasDoRepresentanteSoEmAberto()
        ' TESTES is put in Usuarios only when absent, because other tests or the fixture may have
        ' added it already.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr) SELECT 'TESTES', 'API' WHERE NOT EXISTS (SELECT 1 FROM Usuarios WHERE Login_usr = 'TESTES')")
        ' RepresentaDepartamento_usr 1 marks rp14500 as a representative.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('rp14500', 'Representante 14500', 0, 1)")
        ' Both logins belong to department 14500, which links TESTES to the representative's
        ' pendencies.
        api.Executar("INSERT INTO UsrLot (User_ul, Depto_ul) VALUES ('TESTES', '14500'), ('rp14500', '14500')")
        ' One open and one resolved pendency of the representative.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) VALUES " &
            "('rp14500', '2026-11-02 08:00:00', 1, 'Aberta 14500', 'lanc14', '2031-05-10', 0, 0, '', 1), ('rp14500', '2026-11-02 08:00:00', 2, 'Resolvida 14501', 'lanc14', '2031-05-10', 1, 0, '', 1)")

        ' Only the open one is expected, so no sorting is needed.
        Assert.Equal("Aberta 14500", String.Join("|", JArray.Parse(api.Postar("Atendimento/ConsultarPendenciasUsuarioDestino", "{}"))(0)("Pendencia").Skip(1).
            Select(Function(l) CStr(l("Desc_pen"))).Where(Function(d) d.EndsWith(" 14500") OrElse d.EndsWith(" 14501"))))
    End Sub

    ''' <summary>A client's works: ConsultarEmpreendimentosCliente lists the works where they bought and where they own a unit; ConsultarUnidadesDoEmpreendimentoCliente lists their units in one work, the bought one with its sale's number. The owner of a company's unit is not shown the unit of the same product and number of another company (32761), nor its work; a unit they own that is sold (1, not one of the listed states) brings in no work.</summary>
    <Fact>
    Public Sub EmpreendimentosEUnidadesDoCliente()
        ' The client, both as buyer and as owner.
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (14004, 'Comprador 14004')")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (14004, 'Incorporadora 14004')")
        ' Three works of company 14004; E14C has only a sold owned unit, so it must not be listed.
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (14004, 'E14A', 'Residencial A'), (14004, 'E14B', 'Residencial B'), (14004, 'E14C', 'Residencial C')")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (14004, 'Apartamento 14004'), (14005, 'Casa 14005')")
        ' AP-101 in E14A is sold (1) and bought below; CS-01 in E14B is 0; CS-02 in E14C is 1, and
        ' being only owned it brings in no work.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid, Identificador_unid) VALUES (14004, 14004, 1, 'E14A', 1, 'AP-101'), (14004, 14005, 1, 'E14B', 0, 'CS-01'), (14004, 14005, 2, 'E14C', 1, 'CS-02')")
        ' The sale item tying AP-101's product to sale 14004 of E14A.
        api.Executar("INSERT INTO ItensVenda (Empresa_itv, Obra_Itv, NumVend_Itv, Produto_Itv, CodPerson_Itv) VALUES (14004, 'E14A', 14004, 14004, 1)")
        ' The person as a client of that sale, giving the bought unit its sale number.
        api.Executar("INSERT INTO VendaClientes (Empresa_cven, Obra_CVen, Num_CVen, Cliente_CVen, Tipo_cven) VALUES (14004, 'E14A', 14004, 14004, 0)")
        ' The person owns CS-01 and CS-02 of company 14004.
        api.Executar("INSERT INTO UnidadeProprietario (Empresa_unp, Prod_unp, NumPer_unp, CodPes_unp) VALUES (14004, 14005, 1, 14004), (14004, 14005, 2, 14004)")
        ' Guarded because company 32761 may already exist.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32761, 'Empresa 32761' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32761)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32761, 'H62B', 'Obra H62B')")
        ' Same product 14005 and number 1 as CS-01, but under company 32761 and its work H62B.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Prod_unid, NumPer_unid, Obra_unid, Vendido_unid, Identificador_unid) VALUES (32761, 14005, 1, 'H62B', 0, 'SL-B')")
        ' Joins the named fields of each row with spaces, sorts the rows and joins them with "|".
        Dim linhas = Function(rota As String, corpo As String, campos As String()) String.Join("|", JArray.Parse(api.Postar("Atendimento/" & rota, corpo))(0)("MyTable").Skip(1).
            Select(Function(l) String.Join(" ", campos.Select(Function(c) CStr(l(c))))).OrderBy(Function(t) t))

        ' EmpObra itself carries a pipe: two rows, "14004|E14A Residencial A" and "14004|E14B
        ' Residencial B", joined give four pipe-separated parts; E14C and H62B are absent.
        Assert.Equal("14004|E14A Residencial A|14004|E14B Residencial B", linhas("ConsultarEmpreendimentosCliente", "{""cod_pessoa"":14004}", {"EmpObra", "Descr_obr"}))
        ' The bought unit comes with the number of its sale.
        Assert.Equal("AP-101 14004", linhas("ConsultarUnidadesDoEmpreendimentoCliente", "{""cod_pessoa"":14004,""empresa"":14004,""obra"":""E14A""}", {"Identificador_unid", "Num_CVen"}))
        ' The owned unit has no sale, and its Num_CVen is expected as "null".
        Assert.Equal("CS-01 null", linhas("ConsultarUnidadesDoEmpreendimentoCliente", "{""cod_pessoa"":14004,""empresa"":14004,""obra"":""E14B""}", {"Identificador_unid", "Num_CVen"}))
        ' The other company's work lists nothing, though its unit shares product and number with
        ' CS-01.
        Assert.Equal("", linhas("ConsultarUnidadesDoEmpreendimentoCliente", "{""cod_pessoa"":14004,""empresa"":32761,""obra"":""H62B""}", {"Identificador_unid"}))
    End Sub

    ''' <summary>By category: ConsultarAtendimentoPorPessoaComentario lists the tickets of the categories given opened within the period (its last day whatever the hour), with the person's name; ConsultarCategoriaAtendimentoWeb lists the web's categories registered for a type of ticket; ConsultarCategDeComentAtivas lists the active categories.</summary>
    <Fact>
    Public Sub ConsultasPorCategoria()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (14010, 'Cliente 14010')")
        ' AT14012 is inactive (AtInat_cger 1); the other two are active.
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('AT14010', 'Vazamento 14010', 0), ('AT14011', 'Pintura 14011', 0), ('AT14012', 'Outra 14012', 1)")
        ' Tickets of AT14010 inside and outside the period, one of AT14011 inside, one of AT14012
        ' outside the list, and 45200 at 14:00 on the period's last day.
        api.Executar("INSERT INTO Atendimento (Num_atd, CodCateg_atd, Descr_atd, Status_atd, CodPes_atd, DataCad_atd) VALUES " &
            "(14010, 'AT14010', 'Banheiro', 0, 14010, '2026-02-10 09:00:00'), (14011, 'AT14010', 'Cozinha', 0, 14010, '2026-03-20 09:00:00'), " &
            "(14012, 'AT14011', 'Sala', 0, 14010, '2026-02-15 09:00:00'), (14013, 'AT14012', 'Quarto', 0, 14010, '2026-02-16 09:00:00'), (45200, 'AT14011', 'Varanda', 0, 14010, '2026-02-28 14:00:00')")
        ' Both AT14010 and AT14011 are web categories; AT14012 is not.
        api.Executar("INSERT INTO CategComentAtendimentoUAUWEB (NumCfgAtdWeb_CatAtdWeb, CodComentario_CatAtdWeb) VALUES (14010, 'AT14010'), (14010, 'AT14011')")
        ' Type 3 has AT14010 and AT14012, type 4 has AT14011.
        api.Executar("INSERT INTO CategComentTipoAtendimento (NumCger_ccta, TipoAtendimento_ccta) VALUES ('AT14010', 3), ('AT14011', 4), ('AT14012', 3)")

        ' The start field is spelled periodo_incio in the body, as the route reads it.
        Dim texto = api.Postar("Atendimento/ConsultarAtendimentoPorPessoaComentario", "{""codigo_pessoa"":14010,""lista_categoria"":[""AT14010"",""AT14011""],""periodo_incio"":""2026-02-01T00:00:00"",""periodo_fim"":""2026-02-28T00:00:00""}")
        ' 14011 falls out on its date, 14013 on its category, and 45200 is in although its time is
        ' past the midnight the period ends at.
        Assert.Equal("14010 Vazamento 14010 Cliente 14010|14012 Pintura 14011 Cliente 14010|45200 Pintura 14011 Cliente 14010", String.Join("|", JArray.Parse(texto)(0)("MyTable").Skip(1).
            Select(Function(l) $"{l("Num_atd")} {l("Desc_cger")} {l("Nome_pes")}").OrderBy(Function(t) t)))

        ' The ticket type goes as the string "3".
        texto = api.Postar("Atendimento/ConsultarCategoriaAtendimentoWeb", "{""tipo_atend"":""3""}")
        ' The prefix filter ignores other tests' categories; AT14012 is type 3 but not a web
        ' category, so only AT14010 remains.
        Assert.Equal("AT14010 Vazamento 14010", String.Join("|", JArray.Parse(texto)(0)("MyTable").Skip(1).
            Where(Function(l) CStr(l("Codigo_cger")).StartsWith("AT1401")).Select(Function(l) $"{l("Codigo_cger")} {l("Desc_cger")}")))

        texto = api.Postar("Atendimento/ConsultarCategDeComentAtivas", "{}")
        ' AT14012 (AtInat_cger 1) is left out; the check keeps the route's order without sorting.
        Assert.Equal("AT14010|AT14011", String.Join("|", JArray.Parse(texto)(0)("MyTable").Skip(1).Select(Function(l) CStr(l("Codigo_cger"))).Where(Function(c) c.StartsWith("AT1401"))))
    End Sub

    ''' <summary>ConsultarRespostaPassoWorkflow answers the answers of one type that a pendency's workflow step offers, with the category each one opens.</summary>
    <Fact>
    Public Sub RespostasDoPassoDaPendencia()
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger) VALUES ('AT14020', 'Retrabalho 14020')")
        ' The pendency whose workflow step's answers are asked for.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('rsp14', '2026-11-02 08:00:00', 1, 'Aprovar servico 14020', 'lanc14', '2026-11-06', 0, 0, '', 1)")
        ' The step row ties step 1 of instance 14020 to that pendency by its three key fields.
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES (14020, 1, 'rsp14', 'rsp14', '2026-11-02 08:00:00', 1)")
        ' Two answers of type 1 and one of type 2; only answer 1 opens a category, AT14020.
        api.Executar("INSERT INTO PassoWorkflowPendRespostas (NumResp_pwpr, NumVtwf_pwpr, NumPasso_pwpr, TipoResp_pwpr, DescrResp_pwpr, CadCateg_pwpr, CategVinculada_pwpr) VALUES " &
            "(1, 14020, 1, 1, 'Reprovar', 'AT14020', 1), (2, 14020, 1, 1, 'Aprovar', NULL, 0), (3, 14020, 1, 2, 'Comentar', NULL, 0)")

        ' The pendency key plus tipo_resp 1.
        Dim texto = api.Postar("Atendimento/ConsultarRespostaPassoWorkflow", "{""quemr_pen"":""rsp14"",""qdol_pen"":""2026-11-02T08:00:00"",""num_pen"":1,""tipo_resp"":1}")
        ' Type 2 Comentar is absent; answer 2 has no category and shows null; rows are joined as
        ' answered, so the check also fixes answer 2 before answer 1.
        Assert.Equal("2 Aprovar null|1 Reprovar Retrabalho 14020", String.Join("|", JArray.Parse(texto)(0)("MyTable").Skip(1).Select(Function(l) $"{l("NumResp_pwpr")} {l("DescrResp_pwpr")} {l("Desc_cger")}")))
    End Sub

    ''' <summary>An automatic ticket for a configured action (number 14000 here): GravarAtendimentoAutomatico opens it for the sale's client with the configuration's category, text and responsible, records the comment on its pendency and, as configured here, leaves it open; RetornaUsrResponsavelAtendAuto answers the action's responsible, and nothing for an action with no configuration; an action sent by its name reads the configuration stored under its code: GeracaoCartaCobranca is action 13, as the component numbers it.</summary>
    <Fact>
    Public Sub AtendimentoAutomaticoDaVenda()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (14030, 'Comprador 14030')")
        ' Sale 14000 of company 14007, work AU14, for client 14030.
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven) VALUES (14007, 'AU14', 14000, 14030)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('auto14', 'Automatico 14', 0, 0)")
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, NumVcwf_CGer) VALUES ('AT14030', 'Boleto 14030', 14030)")
        api.Executar("INSERT INTO VinculoCategoriaWorkFlow (Num_vcwf, Tipo_vcwf) VALUES (14030, 0)")
        api.Executar("INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES (14030, 1, '2026-01-01', 'auto14', 1)")
        api.Executar("INSERT INTO PassoWorkflow (NumVcwf_pwf, NumWorkflow_pwf, NumPasso_pwf, UsrResp_pwf, Obs_pwf, ComEmail_pwf, TempoTermino_pwf, UsrCad_pwf, DataCad_pwf, Decisao_pwf, VisivelUAUweb_pwf, MultiplaResposta_pwf) " &
            "VALUES (14030, 1, 1, 'auto14', 'Conferir', 0, 1, 'auto14', '2026-01-01', 0, 0, 0)")
        api.Executar("INSERT INTO PassoWorkFlowSeq (NumPasso_pwfs, NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs, NumSeq_pwfs, Caminho_pwfs) VALUES (1, 1, 14030, 1, NULL, 0)")
        ' Action 14000: category, channel, text and responsible; GerarAtdEncerrado_caa 0 leaves
        ' the ticket open.
        api.Executar("INSERT INTO ConfigAtendimentoAutomatico (NumAcao_caa, CodigoCger_caa, NumCcm_caa, GerarAtdEncerrado_caa, DescrAtd_caa, UsrResp_caa) VALUES (14000, 'AT14030', 14030, 0, 'Boleto enviado 14030', 'auto14')")
        ' A second configuration under action code 13, used only by the lookup by name.
        api.Executar("INSERT INTO ConfigAtendimentoAutomatico (NumAcao_caa, CodigoCger_caa, NumCcm_caa, GerarAtdEncerrado_caa, DescrAtd_caa, UsrResp_caa) VALUES (13, 'AT45000', 45000, 0, 'Carta 45000', 'car45')")

        ' numero_venda goes as a string; the comment text becomes the pendency's note.
        api.Postar("Atendimento/GravarAtendimentoAutomatico", "{""empresa"":""14007"",""obra"":""AU14"",""numero_venda"":""14000"",""acao_atendimento"":14000,""comentario"":""Segunda via 14030""}")
        ' Category, text and responsible come from the configuration; company and work from the
        ' body; status 0, open.
        Dim num = api.Executar("SELECT Num_atd FROM Atendimento WHERE CodPes_atd = 14030 AND CodCateg_atd = 'AT14030' AND Descr_atd = 'Boleto enviado 14030' AND UsrRespon_atd = 'auto14' AND Empresa_atd = 14007 AND Obra_atd = 'AU14' AND Status_atd = 0")
        Assert.NotNull(num)
        ' The pendency stays open (0) with the comment stored as a type 2 note, joined to it by
        ' its key.
        Assert.Equal("0 Segunda via 14030", CStr(api.Executar("SELECT CAST(p.Status_pen AS VARCHAR(3)) + ' ' + CAST(o.Obs_pdo AS VARCHAR(100)) FROM Pendencia p " &
            "INNER JOIN PendenciaObs o ON o.QuemRPen_pdo = p.QuemR_Pen AND o.QdoLPen_pdo = p.QdoL_pen AND o.NumPen_pdo = p.Num_pen WHERE p.QuemR_Pen = 'auto14' AND o.Tipo_pdo = 2")))

        ' Answers are JSON strings with quotes.
        Assert.Equal("""auto14""", api.Postar("Atendimento/RetornaUsrResponsavelAtendAuto", "{""acao"":14000}"))
        ' An action with no configuration answers an empty JSON string.
        Assert.Equal("""""", api.Postar("Atendimento/RetornaUsrResponsavelAtendAuto", "{""acao"":14001}"))
        ' The action sent as the name GeracaoCartaCobranca is answered with car45, stored under
        ' code 13.
        Assert.Equal("""car45""", api.Postar("Atendimento/RetornaUsrResponsavelAtendAuto", "{""acao"":""GeracaoCartaCobranca""}"))
    End Sub

    ''' <summary>The web's service configuration is the first stored one, with the category view read as off when it was never set.</summary>
    <Fact>
    Public Sub ConfiguracaoDoAtendimentoWeb()
        ' Only inserted when the table is empty; VisualizaAtendCategUauWeb_CfgAtdWeb is never set.
        api.Executar("INSERT INTO ConfigAtendimentoUAUWEB (AtInat_CfgAtdWeb, UsrResp_CfgAtdWeb, NumCanalComunicacao_CfgAtdWeb, PermiteAcompanhamento_CfgAtdWeb, RetorAten_CfgAtdWeb) " &
            "SELECT 0, 'web19', 19200, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM ConfigAtendimentoUAUWEB)")

        ' The route answers one object, not a table.
        Dim config = JObject.Parse(api.Postar("Atendimento/ConsultarConfiguracaoAtendimentoUAUWEB", "{}"))
        ' The expected text is built from the first row by Num_CfgAtdWeb, not from the seed, since
        ' an older configuration may exist; the CASE maps 1 to True and anything else, NULL too,
        ' to False.
        Assert.Equal(api.Executar("SELECT TOP 1 UsrResp_CfgAtdWeb + ' ' + CAST(NumCanalComunicacao_CfgAtdWeb AS VARCHAR(10)) + ' ' + CASE WHEN VisualizaAtendCategUauWeb_CfgAtdWeb = 1 THEN 'True' ELSE 'False' END FROM ConfigAtendimentoUAUWEB ORDER BY Num_CfgAtdWeb"),
                     $"{config("UsrResp_CfgAtdWeb")} {config("NumCanalComunicacao_CfgAtdWeb")} {config("VisualizaAtendCategUauWeb_CfgAtdWeb")}")
    End Sub

    ''' <summary>
    ''' A service call is refused with a company but no work, with a work the company does not have, and with a product but
    ''' no personalization number; none is saved.
    ''' </summary>
    <Fact>
    Public Sub AtendimentoRecusadoPorEmpresaObraOuProdutoIncompletos()
        ' Company 31750 with work A3175, the only valid pair.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31750, 'Empresa 31750')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (31750, 'A3175', 'Obra 31750')")
        ' The fixed ticket fields with campos appended before the closing braces; each call goes
        ' through api.Cliente to read the refusal.
        Dim gravar = Function(campos As String) api.Cliente.PostAsync("api/v1/Atendimento/GravarAtendimento", New StringContent("{""atendimento"":{""codcateg_atd"":""AT31750"",""descr_atd"":""Atendimento 31750""," &
            """usrrespon_atd"":""wf31"",""usrcad_atd"":""wf31"",""numccm_atd"":31750,""codpes_atd"":31750,""retoraten_atd"":0,""datacad_atd"":""2026-07-01T10:00:00""," & campos & "}}", Text.Encoding.UTF8, "application/json")).Result

        ' Company alone; company with work B3175, which it does not have; a valid pair with a
        ' product but no personalization number.
        For Each caso In {({"""empresa_atd"":31750", "Caso informe a empresa é obrigatório informar a obra e vice-versa."}),
                          ({"""empresa_atd"":31750,""obra_atd"":""B3175""", "A empresa ou obra são inválidas!"}),
                          ({"""empresa_atd"":31750,""obra_atd"":""A3175"",""produnid_atd"":1", "Caso informe o produto é necessário informar o número da personalização e vice-versa."})}
            ' Each case must be a Bad Request carrying its own message.
            Dim resposta = gravar(caso(0))
            Assert.Equal(HttpStatusCode.BadRequest, resposta.StatusCode)
            Assert.Contains(caso(1), resposta.Content.ReadAsStringAsync().Result)
        Next
        ' None of the three calls wrote a ticket.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Atendimento WHERE Descr_atd = 'Atendimento 31750'")))
    End Sub

    ''' <summary>
    ''' A pendency with no dates and no message is refused with each missing field named, and none is written; reading a
    ''' pendency needs its number and its responsible.
    ''' </summary>
    <Fact>
    Public Sub PendenciaSemDatasEMensagemERecusada()
        api.Permitir("GEPENDEN")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('U31850', 'Destino 31850', 0, 0)")
        ' Posts a body and gives back the answer's text whatever the status code.
        Dim recusa = Function(rota As String, corpo As String) api.Cliente.PostAsync("api/v1/Atendimento/" & rota, New StringContent(corpo, Text.Encoding.UTF8, "application/json")).Result.Content.ReadAsStringAsync().Result

        ' Only the destination is sent, so every required field is missing at once.
        Dim faltas = recusa("GerarPendencia", "{""usuariouau_destino"":""U31850""}")
        ' All four missing fields are named in the one answer.
        For Each campo In {"data_aviso", "hora_aviso", "mensagem", "data_prevista"}
            Assert.Contains($"É obrigatório informar o parâmetro {campo}.", faltas)
        Next
        ' Nothing was written for the destination.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'U31850'")))
        ' Number 0 counts as no number.
        Assert.Contains("O número da pendência é obrigatório!", recusa("ConsultarPendencia", "{""numero"":0,""responsavel_resolucao"":""U31850""}"))
        ' A number with no responsible is refused too.
        Assert.Contains("O responsável pela resolução da pendência é obrigatório", recusa("ConsultarPendencia", "{""numero"":1}"))
    End Sub

    ''' <summary>Resolving the last open pendency of a ticket's workflow closes the ticket (one that needs no return, RetorAten_atd 1): the resolved pendency no longer counts as an active one.</summary>
    <Fact>
    Public Sub UltimaPendenciaResolvidaEncerraOAtendimento()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('gm65', 'Resolve 65', 0, 0)")
        ' gm65 gets GEPENDEN rights (126) so the resolution is allowed.
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('gm65', 'GEPENDEN', 126)")
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('gm65', '2026-08-03 08:00:00', 1, 'Trocar piso 65', 'lanc65', '2026-08-07', 0, 0, '', 1)")
        ' Step 1 of instance 65000 is the pendency's only step row, so resolving it leaves the
        ' workflow no open pendency.
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES (65000, 1, 'gm65', 'gm65', '2026-08-03 08:00:00', 1)")
        ' Ticket 65000 is open (0) on instance 65000, RetorAten_atd 1.
        api.Executar("INSERT INTO Atendimento (Num_atd, CodCateg_atd, Descr_atd, Status_atd, CodPes_atd, NumVtwf_atd, RetorAten_atd, UsrRespon_atd, UsrCad_atd, DataCad_atd, DataPrevista_atd) " &
            "VALUES (65000, 'AT65000', 'Piso solto', 0, 65000, 65000, 1, 'gm65', 'gm65', '2026-08-01', '2026-08-10')")

        ' Unlike ResolvePendencia's body, pend_info here has no notice date or hour.
        api.Postar("Atendimento/GerenciaManutencaoPendencia", "{""pend_info"":{""quemr_pen"":""gm65"",""qdol_pen"":""2026-08-03T08:00:00"",""num_pen"":1,""desc_pen"":""Trocar piso 65"",""queml_pen"":""lanc65""," &
            """qdor_pen"":""2026-08-05T16:00:00"",""dtprev_pen"":""2026-08-07T00:00:00"",""status_pen"":1,""comemail_pen"":0,""numdoc_pen"":"""",""empresa_pen"":1}," &
            """pendobs_info"":{""num_pdo"":1,""quemrpen_pdo"":""gm65"",""qdolpen_pdo"":""2026-08-03T08:00:00"",""numpen_pdo"":1,""usrcad_pdo"":""gm65"",""obs_pdo"":""Piso trocado"",""datacad_pdo"":""2026-08-05T16:00:00"",""tipo_pdo"":0}," &
            """pendpasso_info"":{""quemrpen_ppwpr"":""gm65"",""qdolpen_ppwpr"":""2026-08-03T08:00:00"",""numpen_ppwpr"":1}}")
        ' Status 1 and an end date set: the ticket was closed by the pendency's resolution.
        Assert.Equal(1L, CLng(api.Executar("SELECT Status_atd FROM Atendimento WHERE Num_atd = 65000 AND DataFim_atd IS NOT NULL")))
    End Sub

    ''' <summary>
    ''' With the workflow counted in hours (WWorkflowEmHoras 'Sim', working hours 00:00 to 23:59), a ticket's expected end
    ''' is its workflow's term of 30 taken as minutes of working time from now, not days.
    ''' </summary>
    <Fact>
    Public Sub PrazoDoWorkflowEmHorasContaMinutosDoExpediente()
        ' Term 30 for workflow 1 of link 57400.
        api.Executar("INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES (57400, 1, '2026-01-01', 'h3w57', 30)")
        ' Hours mode on, with a working day from 00:00 to 23:59 so working time barely pauses.
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WWorkflowEmHoras', 'Sim'), ('ConfGeral', 'WhoraInicio', '00:00'), ('ConfGeral', 'WhoraFim', '23:59')")
        ' Finally removes the three settings even when the assertion fails, so later tests don't
        ' count their terms in hours.
        Try
            ' Taken just before the call, as the base of the lower bound.
            Dim antes = Now
            Dim prevista = JsonConvert.DeserializeObject(Of Date)(api.Postar("Atendimento/ConsultarDataPrevistaDeTerminoAtendimento", "{""numerovinculo_workflow"":57400,""numero_workflow"":1}"))
            ' At least 30 minutes after the start, less a second of margin; worked: a 10:00:00
            ' start must give 10:29:59 or later; 30 days would be past the four-day ceiling.
            Assert.InRange(prevista, antes.AddMinutes(30).AddSeconds(-1), antes.AddDays(4))
        Finally
            ' Removes exactly the three rows the test added.
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg IN ('WWorkflowEmHoras', 'WhoraInicio', 'WhoraFim')")
        End Try
    End Sub

    ''' <summary>
    ''' The notes of a pendency: those of its number, launch time and resolving user, not those of another user, another
    ''' launch time or another pendency.
    ''' </summary>
    <Fact>
    Public Sub ObservacoesDaPendenciaPelaSuaChave()
        ' Five notes; only the first two match number, launch time and user; each of the other
        ' three differs in one of those.
        api.Executar("INSERT INTO PendenciaObs (Num_pdo, QuemRPen_pdo, QdoLPen_pdo, NumPen_pdo, Obs_pdo) VALUES (1, 'U27300', '2024-05-02 10:00:00', 27300, 'Primeira'), " &
            "(2, 'U27300', '2024-05-02 10:00:00', 27300, 'Segunda'), (1, 'U27301', '2024-05-02 10:00:00', 27300, 'Outro usuario'), " &
            "(1, 'U27300', '2024-05-03 10:00:00', 27300, 'Outro dia'), (1, 'U27300', '2024-05-02 10:00:00', 27301, 'Outra pendencia')")

        ' The first property of element 0 is taken whatever its table's name, then its first row
        ' is skipped.
        Dim notas = CType(JArray.Parse(api.Postar("Atendimento/ConsultarPendenciaObservacao", "{""numero_pendencia"":27300,""dataquando_lancou"":""2024-05-02T10:00:00"",""usuario_resolve"":""U27300""}"))(0), JObject).
            Properties().First().Value.Skip(1)
        ' The two notes of the key, sorted, compared item by item with the expected array.
        Assert.Equal({"1 Primeira", "2 Segunda"}, notas.Select(Function(n) $"{n("Num_pdo")} {n("Obs_pdo")}").OrderBy(Function(n) n))
    End Sub

    ''' <summary>An automatic ticket for a proposal's number (no sale has it): GravarAtendimentoAutomatico opens it for the proposal's client, the person of its prospect, not for the broker responsible for that prospect.</summary>
    <Fact>
    Public Sub AtendimentoAutomaticoDaPropostaEDoCliente()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (25311, 'Cliente 25311'), (25312, 'Corretor 25312')")
        ' Prospect 25311 is person 25311 with broker 25312 as its responsible.
        api.Executar("INSERT INTO Prospect (Num_ppt, CodPes_ppt, CodPesRespons_ppt) VALUES (25311, 25311, 25312)")
        ' Proposal 25311 of company 25311, work A2531, for that prospect; no Vendas row has this
        ' number.
        api.Executar("INSERT INTO PropostaVenda (NumProp_pven, Empresa_pven, Obra_pven, NumPptCliente_pven) VALUES (25311, 25311, 'A2531', 25311)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('auto2531', 'Automatico 25311', 0, 0)")
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, NumVcwf_CGer) VALUES ('AT25311', 'Proposta 25311', 25311)")
        api.Executar("INSERT INTO VinculoCategoriaWorkFlow (Num_vcwf, Tipo_vcwf) VALUES (25311, 0)")
        api.Executar("INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES (25311, 1, '2026-01-01', 'auto2531', 1)")
        api.Executar("INSERT INTO PassoWorkflow (NumVcwf_pwf, NumWorkflow_pwf, NumPasso_pwf, UsrResp_pwf, Obs_pwf, ComEmail_pwf, TempoTermino_pwf, UsrCad_pwf, DataCad_pwf, Decisao_pwf, VisivelUAUweb_pwf, MultiplaResposta_pwf) " &
            "VALUES (25311, 1, 1, 'auto2531', 'Conferir', 0, 1, 'auto2531', '2026-01-01', 0, 0, 0)")
        api.Executar("INSERT INTO PassoWorkFlowSeq (NumPasso_pwfs, NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs, NumSeq_pwfs, Caminho_pwfs) VALUES (1, 1, 25311, 1, NULL, 0)")
        ' Action 25311 configured like the sale action above, ticket left open.
        api.Executar("INSERT INTO ConfigAtendimentoAutomatico (NumAcao_caa, CodigoCger_caa, NumCcm_caa, GerarAtdEncerrado_caa, DescrAtd_caa, UsrResp_caa) VALUES (25311, 'AT25311', 25311, 0, 'Proposta 25311', 'auto2531')")

        ' numero_venda carries the proposal's number.
        api.Postar("Atendimento/GravarAtendimentoAutomatico", "{""empresa"":""25311"",""obra"":""A2531"",""numero_venda"":""25311"",""acao_atendimento"":25311,""comentario"":""Proposta 25311""}")
        ' The ticket is for 25311, the prospect's person, not 25312.
        Assert.Equal(25311, CInt(api.Executar("SELECT CodPes_atd FROM Atendimento WHERE CodCateg_atd = 'AT25311' AND Empresa_atd = 25311 AND Obra_atd = 'A2531'")))
    End Sub

    ''' <summary>Resolving a workflow step's pendency gives the next step's responsible an open pendency, described by the document's identifier and that step's note, which that step keeps as its own, and the step after none yet; resolving that pendency, as it is stored, gives the third step's responsible one in turn.</summary>
    <Fact>
    Public Sub CadaPendenciaResolvidaDoWorkflowGeraADoPassoSeguinte()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('wf125a', 'Passo 12501', 0, 0), ('wf125b', 'Passo 12502', 0, 0), ('wf125c', 'Passo 12503', 0, 0)")
        ' Only the first two steps' responsibles get GEPENDEN rights, as only they resolve.
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('wf125a', 'GEPENDEN', 126), ('wf125b', 'GEPENDEN', 126)")
        ' Step 1's open pendency, with NumDoc 12500.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('wf125a', '2026-09-01 08:00:00', 1, 'IDENTIFICADOR: 12500', 'lanc125', '2026-09-03', 0, 0, '12500', 1)")
        ' Steps 2 and 3 have no pendency yet (NULL keys); each has its own responsible and note.
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, Obs_pwfp, ComEmail_pwfp, TempoTermino_pwfp, Decisao_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES " &
            "(12500, 1, 'wf125a', 'Vistoriar', 0, 2, 0, 'wf125a', '2026-09-01 08:00:00', 1), (12500, 2, 'wf125b', 'Orcar', 0, 2, 0, NULL, NULL, NULL), (12500, 3, 'wf125c', 'Executar', 0, 2, 0, NULL, NULL, NULL)")
        ' Step 2 follows step 1 and step 3 follows step 2 through NumSeq_pwsp.
        api.Executar("INSERT INTO PassoWorkflowSeqPend (NumVtwf_pwsp, NumPasso_pwsp, Num_pwsp, NumSeq_pwsp, Caminho_pwsp) VALUES (12500, 1, 1, NULL, 0), (12500, 2, 1, 1, NULL), (12500, 3, 1, 2, NULL)")
        ' Builds the resolution from the pendency key, so the second step's stored key can be sent
        ' as read.
        Dim resolver = Sub(quem As String, qdoL As String, num As Integer)
                           api.Postar("Atendimento/GerenciaManutencaoPendencia", "{""pend_info"":{""quemr_pen"":""" & quem & """,""qdol_pen"":""" & qdoL & """,""num_pen"":" & num & ",""desc_pen"":""IDENTIFICADOR: 12500"",""queml_pen"":""lanc125""," &
                               """qdor_pen"":""2026-09-02T16:00:00"",""dtprev_pen"":""2026-09-03T00:00:00"",""status_pen"":1,""comemail_pen"":0,""numdoc_pen"":""12500"",""empresa_pen"":1}," &
                               """pendobs_info"":{""num_pdo"":1,""quemrpen_pdo"":""" & quem & """,""qdolpen_pdo"":""" & qdoL & """,""numpen_pdo"":" & num & ",""usrcad_pdo"":""" & quem & """,""obs_pdo"":""Feito"",""datacad_pdo"":""2026-09-02T16:00:00"",""tipo_pdo"":0}," &
                               """pendpasso_info"":{""quemrpen_ppwpr"":""" & quem & """,""qdolpen_ppwpr"":""" & qdoL & """,""numpen_ppwpr"":" & num & "}}")
                       End Sub

        resolver("wf125a", "2026-09-01T08:00:00", 1)
        ' The next pendency is open and keeps the document number and launcher of the resolved
        ' one.
        Dim numSegundo = api.Executar("SELECT Num_pen FROM Pendencia WHERE QuemR_Pen = 'wf125b' AND Status_pen = 0 AND NumDoc_pen = '12500' AND QuemL_pen = 'lanc125'")
        Assert.NotNull(numSegundo)
        ' Its text is the identifier, a CRLF, then step 2's note.
        Assert.Equal("IDENTIFICADOR: 12500" & vbCrLf & "Orcar", CStr(api.Executar("SELECT Desc_pen FROM Pendencia WHERE QuemR_Pen = 'wf125b'")))
        ' Step 2's row now holds that number.
        Assert.Equal(CLng(numSegundo), CLng(api.Executar("SELECT NumPen_pwfp FROM PassoWorkflowPend WHERE NumVtwf_pwfp = 12500 AND NumPasso_pwfp = 2 AND QuemRPen_pwfp = 'wf125b'")))
        ' Step 3 has nothing yet: only the step right after the resolved one is given a pendency.
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'wf125c'")))

        ' The launch time is read from step 2's row because the pendency got it when the first
        ' resolution ran.
        Dim qdoLSegundo = CDate(api.Executar("SELECT QdoLPen_pwfp FROM PassoWorkflowPend WHERE NumVtwf_pwfp = 12500 AND NumPasso_pwfp = 2"))
        ' Formatted with milliseconds so the key sent matches the stored value exactly.
        resolver("wf125b", qdoLSegundo.ToString("yyyy-MM-ddTHH:mm:ss.fff"), CInt(numSegundo))
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'wf125b' AND Status_pen = 1")))
        ' The third step's responsible now has an open pendency with the same document number.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'wf125c' AND Status_pen = 0 AND NumDoc_pen = '12500'")))
    End Sub

    ''' <summary>The return pendency a ticket gets when its workflow's last pendency is resolved can be moved to another person: the first responsible no longer holds it.</summary>
    <Fact>
    Public Sub PendenciaDeRetornoTransferidaSaiDoPrimeiroResponsavel()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('rt127a', 'Resolve 12700', 0, 0), ('rt127b', 'Retorno 12701', 0, 0), ('rt127c', 'Retorno 12702', 0, 0)")
        ' Only rt127a, who resolves, gets rights.
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('rt127a', 'GEPENDEN', 126)")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (12700, 'Cliente 12700')")
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger) VALUES ('AT12700', 'Assistencia 12700')")
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('rt127a', '2026-09-01 08:00:00', 1, 'Trocar porta 12700', 'lanc127', '2026-09-03', 0, 0, '', 1)")
        ' The ticket's workflow has one step, so resolving its pendency ends the workflow.
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES (12700, 1, 'rt127a', 'rt127a', '2026-09-01 08:00:00', 1)")
        ' RetorAten_atd 0, unlike the closing test above, with rt127b as the ticket's responsible.
        api.Executar("INSERT INTO Atendimento (Num_atd, CodCateg_atd, Descr_atd, Status_atd, CodPes_atd, NumVtwf_atd, RetorAten_atd, UsrRespon_atd, UsrCad_atd, DataCad_atd, DataPrevista_atd) " &
            "VALUES (12700, 'AT12700', 'Porta solta', 0, 12700, 12700, 0, 'rt127b', 'rt127b', '2026-09-01', '2026-09-10')")
        ' Resolves the workflow's only pendency, which creates rt127b's return pendency.
        api.Postar("Atendimento/GerenciaManutencaoPendencia", "{""pend_info"":{""quemr_pen"":""rt127a"",""qdol_pen"":""2026-09-01T08:00:00"",""num_pen"":1,""desc_pen"":""Trocar porta 12700"",""queml_pen"":""lanc127""," &
            """qdor_pen"":""2026-09-02T16:00:00"",""dtprev_pen"":""2026-09-03T00:00:00"",""status_pen"":1,""comemail_pen"":0,""numdoc_pen"":"""",""empresa_pen"":1}," &
            """pendobs_info"":{""num_pdo"":1,""quemrpen_pdo"":""rt127a"",""qdolpen_pdo"":""2026-09-01T08:00:00"",""numpen_pdo"":1,""usrcad_pdo"":""rt127a"",""obs_pdo"":""Porta trocada"",""datacad_pdo"":""2026-09-02T16:00:00"",""tipo_pdo"":0}," &
            """pendpasso_info"":{""quemrpen_ppwpr"":""rt127a"",""qdolpen_ppwpr"":""2026-09-01T08:00:00"",""numpen_ppwpr"":1}}")
        ' The return pendency is found by rt127b and NumDoc PESSOAS plus the client's code.
        Dim qdoL = CDate(api.Executar("SELECT QdoL_pen FROM Pendencia WHERE QuemR_Pen = 'rt127b' AND NumDoc_pen = 'PESSOAS 12700'"))
        Dim num = CInt(api.Executar("SELECT Num_pen FROM Pendencia WHERE QuemR_Pen = 'rt127b' AND NumDoc_pen = 'PESSOAS 12700'"))

        ' Moved with its exact launch time, milliseconds included, to rt127c.
        Assert.Equal("true", api.Postar("Atendimento/AlterarResponsPend", "{""num_pend"":" & num & ",""quem_r"":""rt127b"",""qdo_l"":""" & qdoL.ToString("yyyy-MM-ddTHH:mm:ss.fff") & """,""novo_resp"":""rt127c""}"))
        ' Nothing is left under rt127b.
        Assert.Equal(0L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'rt127b'")))
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Pendencia WHERE QuemR_Pen = 'rt127c' AND NumDoc_pen = 'PESSOAS 12700'")))
    End Sub

    ''' <summary>Resolving a workflow step's pendency reopens the next step's pendency when it was resolved before, and the note of the resolved one goes to the reopened pendency, also when reopening gives it a new number (its responsible has a later pendency launched the same second).</summary>
    <Fact>
    Public Sub PendenciaReabertaPeloWorkflowRecebeANotaDaResolvida()
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('wf165a', 'Passo 16501', 0, 0), ('wf165b', 'Passo 16502', 0, 0)")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('wf165a', 'GEPENDEN', 126)")
        ' wf165b's pendency 1 is resolved and 2 is open, both launched at the same second.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) VALUES " &
            "('wf165a', '2026-10-01 08:00:00', 1, 'IDENTIFICADOR: 16500', 'lanc165', '2026-10-03', 0, 0, '16500', 1), " &
            "('wf165b', '2026-09-20 08:00:00', 1, 'IDENTIFICADOR: 16500 Orcar', 'lanc165', '2026-09-22', 1, 0, '16500', 1), " &
            "('wf165b', '2026-09-20 08:00:00', 2, 'IDENTIFICADOR: 16500 Medir', 'lanc165', '2026-09-22', 0, 0, '16500', 1)")
        ' Step 2 points at the resolved pendency 1, step 3 at the open pendency 2.
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, Obs_pwfp, ComEmail_pwfp, TempoTermino_pwfp, Decisao_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES " &
            "(16500, 1, 'wf165a', 'Vistoriar', 0, 2, 0, 'wf165a', '2026-10-01 08:00:00', 1), (16500, 2, 'wf165b', 'Orcar', 0, 2, 0, 'wf165b', '2026-09-20 08:00:00', 1), (16500, 3, 'wf165b', 'Medir', 0, 2, 0, 'wf165b', '2026-09-20 08:00:00', 2)")
        ' Step 2 follows step 1; step 3 has no sequence row.
        api.Executar("INSERT INTO PassoWorkflowSeqPend (NumVtwf_pwsp, NumPasso_pwsp, Num_pwsp, NumSeq_pwsp, Caminho_pwsp) VALUES (16500, 1, 1, NULL, 0), (16500, 2, 1, 1, NULL)")

        ' Resolves step 1 with the note that must reach the reopened pendency.
        api.Postar("Atendimento/GerenciaManutencaoPendencia", "{""pend_info"":{""quemr_pen"":""wf165a"",""qdol_pen"":""2026-10-01T08:00:00"",""num_pen"":1,""desc_pen"":""IDENTIFICADOR: 16500"",""queml_pen"":""lanc165""," &
            """qdor_pen"":""2026-10-02T16:00:00"",""dtprev_pen"":""2026-10-03T00:00:00"",""status_pen"":1,""comemail_pen"":0,""numdoc_pen"":""16500"",""empresa_pen"":1}," &
            """pendobs_info"":{""num_pdo"":1,""quemrpen_pdo"":""wf165a"",""qdolpen_pdo"":""2026-10-01T08:00:00"",""numpen_pdo"":1,""usrcad_pdo"":""wf165a"",""obs_pdo"":""Orcar de novo"",""datacad_pdo"":""2026-10-02T16:00:00"",""tipo_pdo"":0}," &
            """pendpasso_info"":{""quemrpen_ppwpr"":""wf165a"",""qdolpen_ppwpr"":""2026-10-01T08:00:00"",""numpen_ppwpr"":1}}")

        ' The number is read from step 2's row rather than assumed to be 1.
        Dim num = api.Executar("SELECT NumPen_pwfp FROM PassoWorkflowPend WHERE NumVtwf_pwfp = 16500 AND NumPasso_pwfp = 2 AND QuemRPen_pwfp = 'wf165b'")
        ' The pendency under that number is open again with step 2's text.
        Assert.Equal(0L, CLng(api.Executar($"SELECT Status_pen FROM Pendencia WHERE QuemR_Pen = 'wf165b' AND Num_pen = {num} AND Desc_pen = 'IDENTIFICADOR: 16500 Orcar'")))
        ' The resolved one's note arrives as type 3, not as the type 2 of a conclusion.
        Assert.Equal("Orcar de novo", api.Executar($"SELECT Obs_pdo FROM PendenciaObs WHERE QuemRPen_pdo = 'wf165b' AND NumPen_pdo = {num} AND Tipo_pdo = 3"))
    End Sub

    ''' <summary>GerarPendencia with the external mail asked mails the new pendency to its responsible's address, from the signed-in user's account.</summary>
    <Fact>
    Public Sub GeraPendenciaEnviaEmailAoResponsavel()
        api.Permitir("GEPENDEN")
        ' The signed-in user's account is the one registered.
        api.ContaDeEmail(ApiFixture.Usuario)
        ' Destination active, with an address.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, Status_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('pm66001', 'Destino 66001', 'pm66001@example.com', 0, 0, 0)")

        ' geraremail_interno and gerar_email_externo are both true; no category is sent.
        api.Postar("Atendimento/GerarPendencia", "{""usuariouau_destino"":""pm66001"",""data_prevista"":""2026-05-20T00:00:00"",""data_aviso"":""2026-05-18T00:00:00""," &
            """hora_aviso"":""2026-05-18T08:30:00"",""mensagem"":""Conferir medicao 66001"",""geraremail_interno"":true,""gerar_email_externo"":true}")
        ' Checked against the destination's address and the pendency's message.
        api.AssertEmailExterno("pm66001@example.com", "Conferir medicao 66001")
    End Sub

    ''' <summary>ManterPendencia with mail and external mail asked mails the new pendency to its responsible, from the account of the user the call names.</summary>
    <Fact>
    Public Sub MantemPendenciaEnviaEmailAoResponsavel()
        ' lanc66 is both the launcher and usuario_logado below.
        api.ContaDeEmail("lanc66")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('pm66002', 'Destino 66002', 'pm66002@example.com', 0, 0)")

        ' comemail_pen 1, gera_email and email_externo true; number 0 writes a new pendency.
        Assert.Equal("true", api.Postar("Atendimento/ManterPendencia", "{""pend_info"":{""quemr_pen"":""pm66002"",""qdol_pen"":""2026-06-01T08:00:00"",""num_pen"":0,""desc_pen"":""Vistoria 66002""," &
            """queml_pen"":""lanc66"",""dtprev_pen"":""2026-06-09T00:00:00"",""status_pen"":0,""comemail_pen"":1,""numdoc_pen"":"""",""empresa_pen"":1,""dtaviso_pen"":""2026-06-08T00:00:00"",""hraviso_pen"":""2026-06-08T09:00:00""}," &
            """chave_vinculo"":"""",""gera_email"":true,""gera_aviso"":false,""usuario_logado"":""lanc66"",""email_externo"":true}"))
        api.AssertEmailExterno("pm66002@example.com", "Vistoria 66002")
    End Sub

    ''' <summary>AlterarResponsPend, with external mail on (ConfGeral wEnviaEmailExterno), mails the moved pendency to its new responsible, from the old one's account.</summary>
    <Fact>
    Public Sub TransfereAPendenciaEnviaEmail()
        ' The old responsible's account is registered.
        api.ContaDeEmail("pm66003")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('pm66004', 'Novo 66004', 'pm66004@example.com', 0, 0)")
        ' ComEmail_pen 1 on the pendency to move.
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('pm66003', '2026-04-01 09:00:00', 1, 'Vistoria 66003', 'lanc66', '2026-04-10', 0, 1, '', 1)")
        api.Executar("INSERT INTO PassoWorkflowPend (NumVtwf_pwfp, NumPasso_pwfp, UsrResp_pwfp, QuemRPen_pwfp, QdoLPen_pwfp, NumPen_pwfp) VALUES (66003, 1, 'pm66003', 'pm66003', '2026-04-01 09:00:00', 1)")

        ' Only the post runs inside api.ComEmailExterno; the mail check follows it.
        api.ComEmailExterno(Sub() Assert.Equal("true", api.Postar("Atendimento/AlterarResponsPend", "{""num_pend"":1,""quem_r"":""pm66003"",""qdo_l"":""2026-04-01T09:00:00"",""novo_resp"":""pm66004""}")))
        api.AssertEmailExterno("pm66004@example.com", "Vistoria 66003")
    End Sub

    ''' <summary>GerenciaManutencaoPendencia, resolving a pendency with mail and external mail on, mails its conclusion to whoever launched it, from the responsible's account.</summary>
    <Fact>
    Public Sub ResolvePendenciaEnviaEmailAQuemLancou()
        api.ContaDeEmail("pm66005")
        ' The resolver has an empty address; the launcher has one, and only the launcher's is
        ' checked.
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('pm66005', 'Resolve 66005', '', 0, 0), ('lanc66b', 'Lanca 66', 'lanc66b@example.com', 0, 0)")
        api.Executar("INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('pm66005', 'GEPENDEN', 126)")
        api.Executar("INSERT INTO Pendencia (QuemR_Pen, QdoL_pen, Num_pen, Desc_pen, QuemL_pen, DtPrev_pen, Status_pen, ComEmail_pen, NumDoc_pen, Empresa_pen) " &
            "VALUES ('pm66005', '2026-08-03 08:00:00', 1, 'Trocar vidro 66005', 'lanc66b', '2026-08-07', 0, 1, '', 1)")

        ' comemail_pen 1 and the conclusion note go inside api.ComEmailExterno.
        api.ComEmailExterno(Sub() api.Postar("Atendimento/GerenciaManutencaoPendencia", "{""pend_info"":{""quemr_pen"":""pm66005"",""qdol_pen"":""2026-08-03T08:00:00"",""num_pen"":1,""desc_pen"":""Trocar vidro 66005"",""queml_pen"":""lanc66b""," &
            """qdor_pen"":""2026-08-05T16:00:00"",""dtprev_pen"":""2026-08-07T00:00:00"",""status_pen"":1,""comemail_pen"":1,""numdoc_pen"":"""",""empresa_pen"":1,""dtaviso_pen"":""2026-08-03T00:00:00"",""hraviso_pen"":""1900-01-01T08:00:00""}," &
            """pendobs_info"":{""num_pdo"":1,""quemrpen_pdo"":""pm66005"",""qdolpen_pdo"":""2026-08-03T08:00:00"",""numpen_pdo"":1,""usrcad_pdo"":""pm66005"",""obs_pdo"":""Vidro 66005 trocado"",""datacad_pdo"":""2026-08-05T16:00:00"",""visiveluauweb_pdo"":0,""tipo_pdo"":0}," &
            """pendpasso_info"":{""quemrpen_ppwpr"":""pm66005"",""qdolpen_ppwpr"":""2026-08-03T08:00:00"",""numpen_ppwpr"":1}}"))
        ' The launcher's mail carries the conclusion note's text.
        api.AssertEmailExterno("lanc66b@example.com", "Vidro 66005 trocado")
    End Sub

    ''' <summary>GravarAtendimento, with external mail on, mails the pendency of its workflow's step (a step with mail) to the step's responsible, from the ticket's responsible's account.</summary>
    <Fact>
    Public Sub GravaAtendimentoEnviaEmailDoPasso()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (66030, 'Cliente 66030')")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Email_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('wf66030', 'Passo 66030', 'wf66030@example.com', 0, 0)")
        ' Category AT66030 with workflow 6603 for wf66030, built by api.CategoriaComFluxo with
        ' True.
        api.CategoriaComFluxo("AT66030", 6603, "wf66030", True)
        api.Executar("INSERT INTO CanalComunicacao (Num_Ccm, Descr_Ccm, UsrCad_Ccm, DataCad_Ccm, AtInat_Ccm) VALUES (6603, 'Telefone 6603', 'wf66030', '2026-01-01', 0)")
        api.ContaDeEmail("wf66030")

        ' wf66030 is both the ticket's responsible and the step's.
        api.ComEmailExterno(Sub() api.Postar("Atendimento/GravarAtendimento", "{""atendimento"":{""codcateg_atd"":""AT66030"",""descr_atd"":""Porta empenada 66030"",""usrrespon_atd"":""wf66030"",""usrcad_atd"":""wf66030""," &
            """numccm_atd"":6603,""codpes_atd"":66030,""retoraten_atd"":0,""datacad_atd"":""2026-07-01T10:00:00""}}"))
        ' Expected to carry the text Passo 6603.
        api.AssertEmailExterno("wf66030@example.com", "Passo 6603")
    End Sub

    ''' <summary>GravarAtendimentoAutomatico, for an action whose ticket closes at once in a category that asks for an evaluation, mails the evaluation to the sale's client from the action's responsible's account.</summary>
    <Fact>
    Public Sub AtendimentoAutomaticoEnviaAvaliacao()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Email_pes) VALUES (66040, 'Comprador 66040', 'cli66040@example.com')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven) VALUES (6604, 'AU66', 66040, 66040)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('auto66', 'Automatico 66', 0, 0)")
        ' The category is built with False this time.
        api.CategoriaComFluxo("AT66040", 6604, "auto66", False)
        ' GerarAtdEncerrado_caa 1 asks for the ticket closed at once.
        api.Executar("INSERT INTO ConfigAtendimentoAutomatico (NumAcao_caa, CodigoCger_caa, NumCcm_caa, GerarAtdEncerrado_caa, DescrAtd_caa, UsrResp_caa) VALUES (6604, 'AT66040', 6604, 1, 'Boleto enviado 66040', 'auto66')")
        api.ContaDeEmail("auto66")

        ' The sale's client 66040 has the address the evaluation goes to.
        api.Postar("Atendimento/GravarAtendimentoAutomatico", "{""empresa"":""6604"",""obra"":""AU66"",""numero_venda"":""66040"",""acao_atendimento"":6604,""comentario"":""Segunda via 66040""}")
        Assert.Equal("Avaliação de atendimento", api.EmailRecebido("cli66040@example.com")?.Subject)
    End Sub

    ''' <summary>GravarAtendimentoAuto opens the slip's ticket (action 1) under the signed-in user for the sale the slip is of; configured to close at once in a category that asks for an evaluation, it mails the evaluation to the sale's client from the action's responsible's account.</summary>
    <Fact>
    Public Sub AtendimentoDoBoletoEnviaAvaliacao()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Email_pes) VALUES (66070, 'Cliente 66070', 'cli66070@example.com')")
        api.Executar("INSERT INTO Vendas (Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven) VALUES (6607, 'BO66', 66070, 66070)")
        ' Slip 66070 of bank 66.
        api.Executar("INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, NumArq_Bol, NossoNum_Bol, DataVenc_bol, ValDoc_Bol) VALUES (66070, 66, 1, '66070', '2026-07-10', 500)")
        ' Installment 1 of sale 66070.
        api.Executar("INSERT INTO ContasReceber (Empresa_prc, Obra_Prc, NumVend_prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Cliente_Prc, Data_Prc) VALUES (6607, 'BO66', 66070, 1, 'P', 1, 66070, '2026-07-10')")
        ' Ties the slip, by its number and bank, to that installment of the sale.
        api.Executar("INSERT INTO RecebAuto (SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea) VALUES (66070, 66, 1, 'P', 1, 6607, 'BO66', 66070)")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, RepresentaGrupo_usr, RepresentaDepartamento_usr) VALUES ('bol66', 'Boleto 66070', 0, 0)")
        api.CategoriaComFluxo("AT66070", 6607, "bol66", False)
        ' Action 1 is the one this route uses, set to close at once.
        api.Executar("INSERT INTO ConfigAtendimentoAutomatico (NumAcao_caa, CodigoCger_caa, NumCcm_caa, GerarAtdEncerrado_caa, DescrAtd_caa, UsrResp_caa) VALUES (1, 'AT66070', 6607, 1, 'Boleto gerado 66070', 'bol66')")
        api.ContaDeEmail("bol66")

        ' Only the slip's type, bank and number are sent; the sale is reached through the slip.
        api.Postar("Atendimento/GravarAtendimentoAuto", "{""tipo_bol"":0,""banco"":""66"",""seu_numero"":""66070""}")
        ' Closed, with TESTES, the signed-in user, as UsrCad_atd.
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM Atendimento WHERE CodPes_atd = 66070 AND UsrCad_atd = 'TESTES' AND Status_atd = 1")))
        Assert.Equal("Avaliação de atendimento", api.EmailRecebido("cli66070@example.com")?.Subject)
    End Sub
End Class
