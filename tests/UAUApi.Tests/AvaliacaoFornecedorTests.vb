''' <summary>
''' Tests the supplier-evaluation routes through the shared ApiFixture. Each test seeds rows with
''' Executar, calls one route with Postar, and reads the result back with scalar SQL. The shown code
''' deletes nothing it inserts except one config row, so each test uses its own supplier and company
''' codes to stay clear of other tests' rows. Questionnaires and answers are tied to an evaluation
''' only by identifier text, 'AVALFOR number-supplier-company', and qualifications by 'QUALIFOR
''' company-supplier-number'. The insert tests all build the same two-object table, column types
''' then values, and send it as a JSON string.
''' </summary>
<Collection("Api")>
Public Class AvaliacaoFornecedorTests
    ''' <summary>
    ''' xUnit injects this from the "Api" collection, so every test class in that collection shares
    ''' one ApiFixture instance.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>Deleting a supplier's evaluation deletes its questionnaire and answers too, and leaves the supplier's other evaluation.</summary>
    <Fact>
    Public Sub ExcluirAvaliacaoLevaOQuestionarioEAsRespostas()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7004, 'Fornecedor Avaliado')")
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (1, 7004, 7000), (2, 7004, 7000)")
        ' Both questionnaires use form 1, so only the identifier tells evaluation 1's
        ' questionnaire from evaluation 2's.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (1, 'AVALFOR 1-7004-7000'), (1, 'AVALFOR 2-7004-7000')")
        ' Evaluation 1 has two answers and evaluation 2 has one. The delete must therefore go by
        ' identifier, not by form or answer number.
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES " &
            "(1, 1, 'AVALFOR 1-7004-7000', 1, 1), (2, 1, 'AVALFOR 1-7004-7000', 1, 2), (1, 1, 'AVALFOR 2-7004-7000', 1, 3)")

        ' Routes here reply with the JSON literal as text, so the test compares strings such as
        ' "true", not booleans.
        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/ExcluirAvaliacaoFornecedorEDependencias", "{""cod_empresa"":7000,""cod_fornecedor"":7004,""numaval_for"":1}"))

        ' For each evaluation number, this joins three counts (evaluation rows, questionnaires,
        ' answers) with spaces, giving one string per number.
        Dim restantes = From numero In {1, 2} Select String.Join(" ", From sql In {
            $"SELECT COUNT(*) FROM AvalFornecedor WHERE CodPes_AvalFor = 7004 AND Emp_AvalFor = 7000 AND Num_AvalFor = {numero}",
            $"SELECT COUNT(*) FROM Questionario WHERE Identificador_Quest = 'AVALFOR {numero}-7004-7000'",
            $"SELECT COUNT(*) FROM RespostasQuest WHERE IdentQuest_Resp = 'AVALFOR {numero}-7004-7000'"} Select api.Executar(sql))
        ' Evaluation 1 must be gone from all three tables ("0 0 0"), while evaluation 2 keeps one
        ' row in each ("1 1 1").
        Assert.Equal({"0 0 0", "1 1 1"}, restantes)
    End Sub

    ''' <summary>A company's next evaluation number is the one after its highest.</summary>
    <Fact>
    Public Sub ProximoNumeroSegueOMaiorDaEmpresa()
        ' Numbering is per company, not per supplier. Company 11110's highest number is 4, which
        ' belongs to supplier 11111, so the next is 5. Supplier 11110's own highest there is only
        ' 1, and the 9 belongs to company 11111; counting it would give 10.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (1, 11110, 11110), (4, 11111, 11110), (9, 11110, 11111)")

        ' The company code is sent as a JSON string, not a number.
        Assert.Equal("5", api.Postar("AvaliacaoFornecedor/GerarProximoNumero", "{""cod_empresa"":""11110""}"))
    End Sub

    ''' <summary>A supplier's questionnaires left without their evaluation are deleted with their answers; one whose evaluation exists stays.</summary>
    <Fact>
    Public Sub QuestionarioSemAvaliacaoEExcluido()
        ' Only evaluation 1 exists for this supplier and company, so 'AVALFOR 2-11112-11112' and
        ' its answer are the orphans.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (1, 11112, 11112)")
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (1, 'AVALFOR 1-11112-11112'), (1, 'AVALFOR 2-11112-11112')")
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES " &
            "(1, 1, 'AVALFOR 1-11112-11112', 1, 11112), (1, 1, 'AVALFOR 2-11112-11112', 1, 11113)")

        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/ExcluirQuestionarioSemAvalForn", "{""fornecedor"":11112}"))

        ' MAX over the pattern returns 'AVALFOR 2-…' if the orphan survived, since '2' sorts after
        ' '1'. It returns nothing if evaluation 1's questionnaire was wrongly removed. Getting
        ' exactly 'AVALFOR 1-…' proves both outcomes at once.
        Assert.Equal("AVALFOR 1-11112-11112", api.Executar("SELECT MAX(Identificador_Quest) FROM Questionario WHERE Identificador_Quest LIKE 'AVALFOR %-11112-%'"))
        Assert.Equal("AVALFOR 1-11112-11112", api.Executar("SELECT MAX(IdentQuest_Resp) FROM RespostasQuest WHERE IdentQuest_Resp LIKE 'AVALFOR %-11112-%'"))
    End Sub

    ''' <summary>An evaluation sent without a questionnaire is saved under the company's next number as a questionnaire evaluation (2) from price evaluation (3).</summary>
    <Fact>
    Public Sub AvaliacaoInseridaComOProximoNumero()
        api.Permitir("SQAVALIACFORNEC")
        ' Company 11114's highest number is 2, so the new row must get 3. The 0 sent in
        ' Num_AvalFor is not used.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor) VALUES (2, 11114, 11114)")
        ' Each entry is "column:type:JSON value", and Split cuts on every colon. A value
        ' containing a colon would therefore break into extra parts.
        Dim colunas = {"Num_AvalFor:System.Int32:0", "CodPes_AvalFor:System.Int32:11115", "Doc_AvalFor:System.String:""NF 11115""", "Obs_AvalFor:System.String:""Entrega no prazo""",
            "Resp_AvalFor:System.String:""ANA""", "CodResp_AvalFor:System.Int32:1", "Emp_AvalFor:System.Int32:11114", "CodObr_AvalFor:System.String:""""",
            "Anexos_AvalFor:System.Int32:0", "Origem_AvalFor:System.String:""COTACAO 1""", "ProcCont_AvalFor:System.Int32:-1", "novoRegistro:System.Boolean:true"}.
            Select(Function(c) c.Split(":"c))
        ' For example, this gives [{"Num_AvalFor":"System.Int32",…},{"Num_AvalFor":0,…}]: the
        ' first object names each column's .NET type and the second holds the row.
        Dim tabela = "[{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":""{c(1)}""")) & "},{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":{c(2)}")) & "}]"

        ' The table is already a JSON string and is serialized again as the value of
        ' dadosaval_forn_json, so the route receives it escaped inside the body.
        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/InserirAvaliacaoFornecedor", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadosaval_forn_json = tabela})))

        ' Expected "NF 11115 2 3": the sent invoice, TipoAval_AvalFor 2 and LocalOrigem_AvalFor 3,
        ' none of which were in the row, read under number 3 (2 + 1).
        Assert.Equal("NF 11115 2 3", api.Executar("SELECT Doc_AvalFor + ' ' + CAST(TipoAval_AvalFor AS VARCHAR) + ' ' + CAST(LocalOrigem_AvalFor AS VARCHAR) FROM AvalFornecedor WHERE Emp_AvalFor = 11114 AND CodPes_AvalFor = 11115 AND Num_AvalFor = 3"))
    End Sub

    ''' <summary>An evaluation of an AVALIACAO origin sent again, found by its origin, is changed under its stored number, not the number the row sends.</summary>
    <Fact>
    Public Sub AvaliacaoDeOrigemAlteradaSobSeuNumero()
        api.Permitir("SQAVALIACFORNEC")
        ' The stored row has number 4 and origin 'AVALIACAO 13510', which is what the route must
        ' match on.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor, Doc_AvalFor, Origem_AvalFor, Parcela_AvalFor, Entregue_AvalFor) VALUES (4, 13510, 13510, 'NF 13510', 'AVALIACAO 13510', 0, 0)")
        ' The row is sent with number 0, novoRegistro false and a new invoice, NF 13511.
        Dim colunas = {"Num_AvalFor:System.Int32:0", "CodPes_AvalFor:System.Int32:13510", "Doc_AvalFor:System.String:""NF 13511""", "Obs_AvalFor:System.String:""""",
            "Resp_AvalFor:System.String:""ANA""", "CodResp_AvalFor:System.Int32:1", "Emp_AvalFor:System.Int32:13510", "CodObr_AvalFor:System.String:""""",
            "Anexos_AvalFor:System.Int32:0", "Origem_AvalFor:System.String:""AVALIACAO 13510""", "ProcCont_AvalFor:System.Int32:-1", "novoRegistro:System.Boolean:false"}.
            Select(Function(c) c.Split(":"c))
        Dim tabela = "[{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":""{c(1)}""")) & "},{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":{c(2)}")) & "}]"

        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/InserirAvaliacaoFornecedor", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadosaval_forn_json = tabela})))
        ' Reading 4 with NF 13511 shows the stored row was found through its origin and updated,
        ' rather than saved under the 0 that was sent.
        Assert.Equal("4 NF 13511", api.Executar("SELECT CAST(Num_AvalFor AS VARCHAR) + ' ' + Doc_AvalFor FROM AvalFornecedor WHERE CodPes_AvalFor = 13510 AND Emp_AvalFor = 13510"))
    End Sub

    ''' <summary>An evaluation by installment sent again as one by process is refused: the route answers false and keeps it.</summary>
    <Fact>
    Public Sub AvaliacaoRecusadaRespondeFalse()
        api.Permitir("SQAVALIACFORNEC")
        ' Parcela_AvalFor 1 marks the stored evaluation as one by installment.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor, Doc_AvalFor, Parcela_AvalFor) VALUES (1, 60100, 32759, 'NF 1', 1)")
        ' The row sends ProcCont_AvalFor -1 and a new invoice, NF 2, for the same number.
        Dim colunas = {"Num_AvalFor:System.Int32:1", "CodPes_AvalFor:System.Int32:60100", "Doc_AvalFor:System.String:""NF 2""", "Obs_AvalFor:System.String:""""",
            "Resp_AvalFor:System.String:""ANA""", "CodResp_AvalFor:System.Int32:1", "Emp_AvalFor:System.Int32:32759", "CodObr_AvalFor:System.String:""""",
            "Anexos_AvalFor:System.Int32:0", "Origem_AvalFor:System.String:""COTACAO 1""", "ProcCont_AvalFor:System.Int32:-1", "novoRegistro:System.Boolean:false"}.
            Select(Function(c) c.Split(":"c))
        Dim tabela = "[{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":""{c(1)}""")) & "},{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":{c(2)}")) & "}]"

        Assert.Equal("false", api.Postar("AvaliacaoFornecedor/InserirAvaliacaoFornecedor", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadosaval_forn_json = tabela})))
        ' The old invoice still in place shows the refusal changed nothing.
        Assert.Equal("NF 1", api.Executar("SELECT Doc_AvalFor FROM AvalFornecedor WHERE CodPes_AvalFor = 60100 AND Emp_AvalFor = 32759"))
    End Sub

    ''' <summary>A supplier's evaluations of an origin not yet delivered, of one company; delivered ones and other origins are left out.</summary>
    <Fact>
    Public Sub AvaliacoesNaoEntreguesDaOrigem()
        ' Only the first row matches on all four conditions. The second is delivered, the third
        ' has another origin, and the fourth belongs to company 22501.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor, Origem_AvalFor, Entregue_AvalFor) VALUES " &
                     "(1, 22500, 22500, 'COTACAO 22500', 0), (2, 22500, 22500, 'COTACAO 22500', 1), (3, 22500, 22500, 'COTACAO 22501', 0), (1, 22500, 22501, 'COTACAO 22500', 0)")

        ' This takes the outer array's first element and the value of its first property, then
        ' skips that value's leading entry so only data rows are compared.
        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("AvaliacaoFornecedor/ConsultarAvalFornecedorPorOrigem", "{""cod_fornecedor"":""22500"",""cod_empresa"":""22500"",""origem"":""COTACAO 22500""}"))(0).First.First.Skip(1)
        Assert.Equal({"1"}, linhas.Select(Function(l) CStr(l("Num_AvalFor"))))
    End Sub

    ''' <summary>
    ''' A supplier's processes of a work not yet evaluated, with their type and invoice, in a date range; an evaluated one, one
    ''' out of the range and another supplier's are left out.
    ''' </summary>
    <Fact>
    Public Sub ProcessosDoFornecedorAindaNaoAvaliados()
        ' Process 1 is the expected one. Process 2 is in range but evaluated (see below), process
        ' 3 is dated May, outside the range, and process 4 belongs to supplier 22511.
        api.Executar("INSERT INTO Dados_Proc (Empresa_proc, Obra_Proc, Num_Proc, CodForn_Proc, Data_Proc, TipoDoc_Proc) VALUES " &
                     "(22510, 'A2251', 1, 22510, '2024-03-05', 1), (22510, 'A2251', 2, 22510, '2024-03-06', 0), (22510, 'A2251', 3, 22510, '2024-05-06', 0), (22510, 'A2251', 4, 22511, '2024-03-06', 0)")
        api.Executar("INSERT INTO Parc_Proc (Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, DocFiscal_Proc, StatusParc_proc) VALUES " &
                     "(22510, 'A2251', 1, 1, 'NF1', 0), (22510, 'A2251', 2, 1, 'NF2', 0), (22510, 'A2251', 3, 1, 'NF3', 0), (22510, 'A2251', 4, 1, 'NF4', 0)")
        ' ProcCont_AvalFor 2 on work A2251 ties this evaluation to process 2, which is what
        ' excludes that process.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor, CodObr_AvalFor, ProcCont_AvalFor) VALUES (1, 22510, 22510, 'A2251', 2)")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("AvaliacaoFornecedor/ConsultarProcessosAvalFornecedor",
            "{""cod_empresa"":22510,""cod_obra"":""A2251"",""cod_fornecedor"":22510,""data_inicial"":""2024-03-01"",""data_final"":""2024-03-31""}"))(0).First.First.Skip(1)
        ' The number comes from Dados_Proc. The type shows TipoDoc_Proc 1 with its label, and the
        ' invoice NF1 comes from the process's installment in Parc_Proc.
        Assert.Equal({"1 1 - Processo de Pagamento NF1"}, linhas.Select(Function(l) $"{l("Num_Processo")} {l("Tipo")} {l("NotaFiscal")}"))
    End Sub

    ''' <summary>An evaluation has a questionnaire linked when a form of the screen holds one under its identifier.</summary>
    <Fact>
    Public Sub AvaliacaoComQuestionarioDoFormulario()
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form) VALUES (22520, 'Entrega')")
        ' FormTipoPesq ties form 22520 to the screen code FRM22520 that the route receives.
        api.Executar("INSERT INTO FormTipoPesq (NumForm_ftp, CodFrm_ftp) VALUES (22520, 'FRM22520')")
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest) VALUES (22520, 'AVALFOR 1-22520-22520')")
        Dim vinculado = Function(identificador As String) api.Postar("AvaliacaoFornecedor/AvaliacaoComQuestionarioVinculado", $"{{""codigo_form"":""FRM22520"",""ident_quest"":""{identificador}""}}")

        ' Only evaluation 1 has a questionnaire under that form; evaluation 2's identifier matches
        ' none, so the route answers false.
        Assert.Equal({"true", "false"}, {vinculado("AVALFOR 1-22520-22520"), vinculado("AVALFOR 2-22520-22520")})
    End Sub

    ''' <summary>An evaluation sent again under its number is changed in place: its invoice changes, who made it and when, and the other evaluation are kept.</summary>
    <Fact>
    Public Sub AvaliacaoAlteradaGuardaQuemACadastrou()
        api.Permitir("SQAVALIACFORNEC")
        ' Both rows were registered by ROSA on 2024-01-02. Number 2 serves to show that an update
        ' of number 1 leaves other rows alone.
        api.Executar("INSERT INTO AvalFornecedor (Num_AvalFor, CodPes_AvalFor, Emp_AvalFor, Doc_AvalFor, Parcela_AvalFor, UsrCad_AvalFor, DtCad_AvalFor) VALUES " &
            "(1, 29560, 29560, 'NF 1', 0, 'ROSA', '2024-01-02'), (2, 29560, 29560, 'NF 9', 0, 'ROSA', '2024-01-02')")
        ' This sends number 1 again with NF 2 and a different responsible person (ANA), with
        ' novoRegistro false.
        Dim colunas = {"Num_AvalFor:System.Int32:1", "CodPes_AvalFor:System.Int32:29560", "Doc_AvalFor:System.String:""NF 2""", "Obs_AvalFor:System.String:""""",
            "Resp_AvalFor:System.String:""ANA""", "CodResp_AvalFor:System.Int32:1", "Emp_AvalFor:System.Int32:29560", "CodObr_AvalFor:System.String:""""",
            "Anexos_AvalFor:System.Int32:0", "Origem_AvalFor:System.String:""COTACAO 1""", "ProcCont_AvalFor:System.Int32:-1", "novoRegistro:System.Boolean:false"}.
            Select(Function(c) c.Split(":"c))
        Dim tabela = "[{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":""{c(1)}""")) & "},{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":{c(2)}")) & "}]"

        Assert.Equal("true", api.Postar("AvaliacaoFornecedor/InserirAvaliacaoFornecedor", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadosaval_forn_json = tabela})))

        ' The invoice changes while UsrCad_AvalFor and DtCad_AvalFor keep their stored values.
        Assert.Equal("NF 2 ROSA 2024-01-02", api.Executar("SELECT Doc_AvalFor + ' ' + UsrCad_AvalFor + ' ' + CONVERT(VARCHAR(10), DtCad_AvalFor, 120) FROM AvalFornecedor WHERE Emp_AvalFor = 29560 AND CodPes_AvalFor = 29560 AND Num_AvalFor = 1"))
        Assert.Equal("NF 9", api.Executar("SELECT Doc_AvalFor FROM AvalFornecedor WHERE Emp_AvalFor = 29560 AND CodPes_AvalFor = 29560 AND Num_AvalFor = 2"))
        ' A count of 2 shows that no third row was inserted.
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM AvalFornecedor WHERE Emp_AvalFor = 29560")))
    End Sub

    ''' <summary>
    ''' With qualifications shared between companies (wvincdupquestqualiforn 'Sim'), evaluating a supplier in a company where it is
    ''' no supplier yet copies its latest qualification: that of 2024 in company 24601, not its older one of 2023 in company 24603,
    ''' though another supplier's qualification of the same number in 24603 is of 2025. Its questionnaire and answers are copied under
    ''' the new company's key, changing only the company part: QUALIFOR 24601-24601-1 becomes QUALIFOR 24602-24601-1.
    ''' </summary>
    <Fact>
    Public Sub QualificacaoCopiadaEAUltimaDoFornecedorSoTrocandoAEmpresa()
        api.Permitir("SQAVALIACFORNEC")
        ' The supplier is in PesSGQ for companies 24603 and 24601 but not 24602, so 24602 is the
        ' company where it is not yet a supplier.
        api.Executar("INSERT INTO PesSGQ (CodPessoas_pes, QualiFor_pes, Audi_pes, Emp_pes, Fornecedor_pes) VALUES (24601, 1, 1, 24603, 1), (24601, 1, 1, 24601, 1)")
        ' All three qualifications are number 1. Picking the newest date overall would take
        ' supplier 24604's 2025 row, and picking by company 24603 would take the 2023 row; only
        ' the supplier's latest gives 2024.
        api.Executar("INSERT INTO QualificaFornecedor (Num_Quali, CodPes_Quali, Emp_Quali, Status_Quali, DataQuali_Quali) VALUES " &
                     "(1, 24601, 24603, 1, '2023-01-02'), (1, 24601, 24601, 1, '2024-01-02'), (1, 24604, 24603, 1, '2025-01-02')")
        api.Executar("INSERT INTO Questionario (NumForm_Quest, DataCad_Quest, Identificador_Quest) VALUES (1, '2024-01-02', 'QUALIFOR 24601-24601-1')")
        api.Executar("INSERT INTO RespostasQuest (NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp) VALUES (1, 1, 'QUALIFOR 24601-24601-1', 1, 24601)")
        ' This config row turns on qualification sharing; it must exist before the insert call.
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'wvincdupquestqualiforn', 'Sim')")
        ' Finally removes the config row even if the post or its assertion fails, so later tests
        ' on the shared database run without sharing turned on.
        Try
            Dim colunas = {"Num_AvalFor:System.Int32:0", "CodPes_AvalFor:System.Int32:24601", "Doc_AvalFor:System.String:""NF 24601""", "Obs_AvalFor:System.String:""""",
                "Resp_AvalFor:System.String:""ANA""", "CodResp_AvalFor:System.Int32:1", "Emp_AvalFor:System.Int32:24602", "CodObr_AvalFor:System.String:""""",
                "Anexos_AvalFor:System.Int32:0", "Origem_AvalFor:System.String:""COTACAO 1""", "ProcCont_AvalFor:System.Int32:-1", "novoRegistro:System.Boolean:true"}.
                Select(Function(c) c.Split(":"c))
            Dim tabela = "[{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":""{c(1)}""")) & "},{" & String.Join(",", colunas.Select(Function(c) $"""{c(0)}"":{c(2)}")) & "}]"

            Assert.Equal("true", api.Postar("AvaliacaoFornecedor/InserirAvaliacaoFornecedor", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.dadosaval_forn_json = tabela})))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'wvincdupquestqualiforn'")
        End Try

        ' The copied qualification carries 2024-01-02, which identifies the source as company
        ' 24601's.
        Assert.Equal("2024-01-02", api.Executar("SELECT CONVERT(VARCHAR(10), DataQuali_Quali, 120) FROM QualificaFornecedor WHERE Emp_Quali = 24602 AND CodPes_Quali = 24601"))
        ' The new identifier changes only the company part of 'QUALIFOR 24601-24601-1', keeping
        ' the supplier and the number.
        Assert.Equal("QUALIFOR 24602-24601-1", api.Executar("SELECT MAX(Identificador_Quest) FROM Questionario WHERE Identificador_Quest LIKE 'QUALIFOR 24602-%'"))
        Assert.Equal("QUALIFOR 24602-24601-1", api.Executar("SELECT MAX(IdentQuest_Resp) FROM RespostasQuest WHERE IdentQuest_Resp LIKE 'QUALIFOR 24602-%'"))
    End Sub
End Class
