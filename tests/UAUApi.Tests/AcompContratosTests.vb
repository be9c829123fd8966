' Exercises the AcompContratos routes end to end, and one Orcamento route. Each test seeds rows
' with SQL through the shared ApiFixture's Executar and posts a JSON body with Postar, or with the
' fixture's HTTP client where a refusal's status code matters. It then checks the parsed reply and
' reads rows back with scalar queries. Save, delete and export routes are checked together with
' the read routes that must reflect them, so later assertions in a test depend on its earlier
' posts having run in order. Every test keys its rows by a company code no other test in this
' class uses, so its counts and sums cover only its own rows in the shared database.
Imports Newtonsoft.Json.Linq

''' <summary>
''' Tests in the same xUnit collection never run in parallel with each other, which keeps these
''' seeded rows and scalar reads from interleaving with another test's.
''' </summary>
<Collection("Api")>
Public Class AcompContratosTests
    ''' <summary>
    ''' xUnit builds a new class instance for each test and passes it the same fixture, so this
    ''' field is the only state the tests share besides the database behind it.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A contract item's follow-up is saved, in the request's transaction, under the number the number control hands out
    ''' for the contract on a connection of its own.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoGravadoRecebeONumeroDoControleDoContrato()
        ' Every test here that saves or deletes a follow-up through GravarAcompanhamento,
        ' GravarAcompanhamentoContrato or ExcluirAcompanhamento calls Permitir with this code
        ' first. The ExportarDadosPK test does not.
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (1100, 'Onze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (1100, 'AC1', 'Torre')")
        ' The contract is seeded with Status_cont 1, which the other tests treat as approved, and
        ' with a term wide enough to hold the follow-up's dates. Its single item holds 100 at
        ' price 50, so the 5 posted stays well within balance and nothing is passed to another
        ' item.
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (1100, 7, 'AC1', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (1100, 7, 1, 'S1', 100, 50)")

        ' GravarAcompanhamento takes the follow-up under "acomp" and the contract's decimal places
        ' under "casadec_contrato". GravarAcompanhamentoContrato takes "acomp_exec_contrato" and
        ' "casadec_cont" instead. Empty Sequencia_aec and CodItem_aec send an item with no
        ' structure line.
        Dim corpo = "{""acomp"":{""QtdeAcomp_aec"":5,""TipoTotalizacao_aec"":1,""Empresa_aec"":1100,""Contrato_aec"":7,""Item_aec"":1,""Serv_aec"":""S1""," &
            """Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":5,""DtInicio_aec"":""2024-03-01"",""DtFim_aec"":""2024-03-02"",""Status_aec"":0}," &
            """casadec_contrato"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC1"",""empresa_ativa"":1100}"
        ' Postar returns the reply body as text. It is parsed here because this route answers an
        ' object carrying AcompValido and CodAec.
        Dim resposta = JObject.Parse(api.Postar("AcompContratos/GravarAcompanhamento", corpo))

        ' Passing the whole reply as the failure message makes a refusal show its reason in the
        ' test output.
        Assert.True(resposta.Value(Of Boolean)("AcompValido"), resposta.ToString())
        ' This test seeds no NumControl row, so the reply's CodAec, the stored Cod_aec read next
        ' and the counter's UltimoNum_Nc are all expected to be 1.
        Assert.Equal(1, resposta.Value(Of Integer)("CodAec"))
        Assert.Equal(5.0, CDbl(api.Executar("SELECT Qtde_aec FROM AcompExecContrato WHERE Empresa_aec = 1100 AND Contrato_aec = 7 AND Cod_aec = 1")))
        ' The counter's key is the company, the literal ACOMPCONTRATO and the contract, joined by
        ' dashes: here 1100 and 7.
        Assert.Equal(1, CInt(api.Executar("SELECT UltimoNum_Nc FROM NumControl WHERE Chave_Nc = '1100-ACOMPCONTRATO-7'")))
    End Sub

    ''' <summary>GravarAcompanhamentoContrato saves a contract item's follow-up (answering its result); ExcluirAcompanhamento then deletes it and keeps the contract's other follow-up, which the contract and follow-up reads then show.</summary>
    <Fact>
    Public Sub GravaEExcluiAcompanhamentoDoContrato()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (14000, 'Empresa 14000')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (14000, 'AC14', 'Torre 14000')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (14000, 14000, 'AC14', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (14000, 14000, 1, 'S14', 100, 50)")
        ' acomp builds one flat follow-up object with its share equal to its quantity and its end
        ' date equal to its start date. It is reused below to build the delete body, so the
        ' deleted follow-up is described with the same fields it was saved with.
        Dim acomp = Function(qtde As Integer, inicio As String) "{""QtdeAcomp_aec"":" & qtde & ",""TipoTotalizacao_aec"":1,""Empresa_aec"":14000,""Contrato_aec"":14000,""Item_aec"":1,""Serv_aec"":""S14""," &
            """Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":" & qtde & ",""DtInicio_aec"":""" & inicio & """,""DtFim_aec"":""" & inicio & """,""Status_aec"":0}"
        ' The two saves run in order. The first gets code 1 with quantity 4 and the second code 2
        ' with quantity 6, as the next check reads back. Together they use 10 of the item's 100,
        ' so neither passes anything on.
        For Each caso In {(4, "2024-03-01"), (6, "2024-03-08")}
            api.Postar("AcompContratos/GravarAcompanhamentoContrato", "{""acomp_exec_contrato"":" & acomp(caso.Item1, caso.Item2) & "," &
                """casadec_cont"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC14"",""empresa_ativa"":14000}")
        Next
        ' Each code's quantity is read by its own scalar query and all are joined into one string,
        ' so a wrong code or quantity shows in a single comparison.
        Assert.Equal("1 4|2 6", String.Join("|", Enumerable.Range(1, 2).Select(Function(c) $"{c} {CDbl(api.Executar($"SELECT Qtde_aec FROM AcompExecContrato WHERE Empresa_aec = 14000 AND Contrato_aec = 14000 AND Cod_aec = {c}"))}")))

        ' The acomp text has only one opening brace, so Replace inserts Cod_aec 1 and Qtde_aec 4
        ' at the start of that object. This names the first follow-up with its stored quantity.
        ' mes_pl is the planning month the delete is checked against.
        Dim resposta = JObject.Parse(api.Postar("AcompContratos/ExcluirAcompanhamento", "{""acomp"":" & acomp(4, "2024-03-01").Replace("{", "{""Cod_aec"":1,""Qtde_aec"":4,") & ",""codigo_empresa"":14000,""codigo_obra"":""AC14"",""mes_pl"":""2024-03-01""}"))
        Assert.True(resposta.Value(Of Boolean)("AcompValido"), resposta.ToString())
        ' Only code 2 is expected to remain. TotAcompanhado 6 further down confirms that the
        ' deleted 4 no longer counts.
        Assert.Equal("2", CStr(api.Executar("SELECT CAST(Cod_aec AS VARCHAR(5)) FROM AcompExecContrato WHERE Empresa_aec = 14000 AND Contrato_aec = 14000")))
        ' tabela posts to a route, takes the reply array's element at indice, reads that element's
        ' first property as a table and returns the table's rows after dropping its first entry.
        ' Every read below goes through it except the one answering Table1.
        Dim tabela = Function(rota As String, corpo As String, indice As Integer) CType(JArray.Parse(api.Postar("AcompContratos/" & rota, corpo))(indice).First, JProperty).Value.Skip(1)
        ' Each entry is a route name, a space and the body. Splitting with a limit of two keeps
        ' the body whole even if it held a space. codigo_obras goes out as a list of quoted work
        ' codes.
        For Each rota In {"BuscarContratos {""empresa_cont"":14000,""obra_cont"":""AC14""}", "ConsultarContratosPorEmpresaObras {""empresa"":14000,""codigo_obras"":""'AC14'""}"}
            ' Both reads must list exactly one row: contract 14000 on work AC14.
            Assert.Equal("14000 AC14", String.Join("|", tabela(rota.Split(" "c)(0), rota.Split({" "c}, 2)(1), 0).Select(Function(l) $"{l("Cod_cont")} {l("Obra_cont")}")))
        Next
        ' empresaObra pairs company and work with a bar and ends with a comma. This reply is an
        ' object rather than an array, and its Table1 lists the approved contracts, here only
        ' 14000.
        Assert.Equal("14000", String.Join("|", JObject.Parse(api.Postar("AcompContratos/ConsultarContratosAprovadosPorChave", "{""empresaObra"":""14000|AC14,""}"))("Table1").Select(Function(l) CStr(l("Cod_cont")))))
        ' Single fails unless exactly one row is printed for follow-up 2.
        Dim impresso = tabela("ConsultarAcompanhamentosParaImpressao", "{""empresa"":14000,""codigo_contrato"":14000,""codigo_acompanhamento"":2}", 0).Single()
        ' Descr_obr comes back as the work code, a dash and the work's description, not the
        ' description alone.
        Assert.Equal("2 6 AC14 - Torre 14000", $"{impresso("Cod_aec")} {CDbl(impresso("Qtde_aec"))} {impresso("Descr_obr")}")
        ' Status "0" with empty dates asks for the contract's open follow-ups. Only code 2 is left
        ' after the delete.
        Dim abertos = tabela("ConsultarAcompanhamentoDeExecucaoDeContrato", "{""empresa"":14000,""cod_contratos"":""14000"",""status"":""0"",""data_inicio"":"""",""data_fim"":"""",""status_fvs"":0}", 0).Single()
        ' ValorTotal 300 is the remaining quantity 6 times the item's price 50.
        Assert.Equal("2 300", $"{abertos("Cod_aec")} {CDbl(abertos("ValorTotal"))}")
        Dim dados = tabela("ConsultarDadosDoAcompanhamentoDeExecucaoDeContrato", "{""cod_acomp"":2,""empresa"":14000,""cod_contrato"":14000,""item"":1,""sequencia"":"""",""qtdecasa_dec"":2}", 0).Single()
        ' Qtde is the item's contracted 100. Qtde_AcMed and TotAcompanhado are both 6, the second
        ' follow-up alone.
        Assert.Equal("100 6 6", $"{CDbl(dados("Qtde"))} {CDbl(dados("Qtde_AcMed"))} {dados("TotAcompanhado")}")
        Assert.Equal("2", String.Join("|", tabela("ConsultarAcompExecContratoProntoParaMedicao", "{""empresa"":14000,""cod_contratos"":""14000"",""data_inicio"":""2024-01-01"",""data_fim"":""2024-12-31"",""status_fvs"":0}", 0).Select(Function(l) CStr(l("Cod_aec")))))
        ' The same body is posted twice below. trazer_ac true is sent so that the reply also
        ' carries the follow-ups read from element 4.
        Dim coletor = "{""codigo_emp"":14000,""cod_obr"":""AC14"",""cod_cont"":14000,""trazer_ac"":true,""usr_login"":""""}"
        ' ImportarDadosAC answers several tables in one array. Element 3 holds the contract's
        ' items, here item 1 of service S14 with 100.
        Assert.Equal("1 S14 100", String.Join("|", tabela("ImportarDadosAC", coletor, 3).Select(Function(l) $"{l("Item_itens")} {l("Serv_itens")} {CDbl(l("Qtde_itens"))}")))
        ' Element 4 holds the follow-ups. Only code 2, with 6, survives the delete.
        Assert.Equal("2 6", String.Join("|", tabela("ImportarDadosAC", coletor, 4).Select(Function(l) $"{l("Cod_aec")} {CDbl(l("Qtde_aec"))}")))
    End Sub

    ''' <summary>ExportarDadosPK takes a follow-up made away from the system: within the item's balance it is written under the contract's next number (answer 0); past the balance the answer is 3, for an item the contract lacks 4, for a contract not approved 1, and none of these is written. The item's quantity and the quantity followed up are then read back.</summary>
    <Fact>
    Public Sub ExportaAcompanhamentoDoColetor()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (14001, 'Empresa 14001')")
        ' Contract 14001 has Status_cont 1 and 14002 has 2, the answer-1 case below. Both hold
        ' item 1 of 100 at 50.
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (14001, 14001, 'AC14', '2024-01-01', '2099-12-31', 0, 1), (14001, 14002, 'AC14', '2024-01-01', '2099-12-31', 0, 2)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (14001, 14001, 1, 'S14', 100, 50), (14001, 14002, 1, 'S14', 100, 50)")
        ' acomp builds the lower-case body ExportarDadosPK takes. cod_aec is sent as 0, and the
        ' stored row checked below gets code 1. The share is set equal to the quantity.
        Dim acomp = Function(contrato As Integer, item As Integer, qtde As Integer) "{""empresa_aec"":14001,""contrato_aec"":" & contrato & ",""cod_aec"":0,""item_aec"":" & item & ",""serv_aec"":""S14"",""cod_item_aec"":"""",""sequencia_aec"":""""," &
            """inicio_aec"":""2024-04-01T00:00:00"",""fim_aec"":""2024-04-05T00:00:00"",""qtde_aec"":" & qtde & ",""porc_aec"":" & qtde & ",""status_aec"":0,""cod_med_aec"":0,""criacao_aec"":""2024-04-05T00:00:00"",""etapa_aec"":"""",""obs_aec"":""Coletor 14"",""usuario_aec"":""col14""}"

        ' The four exports run in order, and the second depends on the first. 30 fits item 1's 100
        ' and answers 0. Another 80 would make 110, past 100, so it answers 3. Item 2 is not in
        ' contract 14001, so 4. Contract 14002 is not approved, so 1.
        Assert.Equal("0", api.Postar("AcompContratos/ExportarDadosPK", acomp(14001, 1, 30)))
        Assert.Equal("3", api.Postar("AcompContratos/ExportarDadosPK", acomp(14001, 1, 80)))
        Assert.Equal("4", api.Postar("AcompContratos/ExportarDadosPK", acomp(14001, 2, 10)))
        Assert.Equal("1", api.Postar("AcompContratos/ExportarDadosPK", acomp(14002, 1, 10)))
        ' Only the accepted 30 is written, under code 1 and with the body's observation text. The
        ' check reads one row, the first export's.
        Assert.Equal("1 30 Coletor 14", CStr(api.Executar("SELECT CAST(Cod_aec AS VARCHAR(5)) + ' ' + CAST(CAST(Qtde_aec AS INT) AS VARCHAR(9)) + ' ' + Obs_aec FROM AcompExecContrato WHERE Empresa_aec = 14001")))
        ' Each case is the expected reply, the route and the body. These routes answer bare
        ' numbers written with one decimal, not JSON objects.
        For Each caso In {"30.0 RetornarQtdeAcItem {""codigo_emp"":14001,""cod_cont"":14001,""num_item"":1}",
                          "30.0 RetornarQtdeAcompanhadaDoItem {""empresa"":14001,""numero_contrato"":14001,""servico"":""S14"",""cod_item"":"""",""sequencia"":"""",""item_cont"":1,""qtdecasa_dec"":2}",
                          "30.0 ObterQtdeAcompanhadaDoItem {""empresa"":14001,""numero_contrato"":14001,""servico"":""S14"",""sequencia"":"""",""tipoitem_acomp"":0,""qtdecasa_dec"":2}",
                          "100.0 ObterQtdeDoItemDoContrato {""empresa"":14001,""numero_contrato"":14001,""servico"":""S14"",""item_cont"":1}"}
            ' The split stops at three parts, so the body keeps any spaces it has.
            Dim partes = caso.Split({" "c}, 3)
            Assert.Equal(partes(0), api.Postar("AcompContratos/" & partes(1), partes(2)))
        Next

        ' Item 3 and item 4's structure E4 hold 1 each: 0.9 then 0.1 fill them exactly, as their balance left is 0.1.
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (14001, 14001, 3, 'S14', 1, 50)")
        ' Item 4 gets a structure line but no ItensContrato row, unlike item 2 above, which had
        ' neither and was answered 4. The exports to item 4 are still expected to answer 0.
        api.Executar("INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Sequencia_est, Serv_est, Tipo_est, CodItem_est, Qtde_est) VALUES (14001, 14001, 4, '001', 'S14', 0, 'E4', 1)")
        ' fracao starts from a body with quantity 0 and swaps in the quantity text, so 0.9 and 0.1
        ' go out as JSON numbers exactly as written. A structure code also sets sequence 001,
        ' matching the seeded line. The share stays 0.
        Dim fracao = Function(item As Integer, estrutura As String, qtde As String) acomp(14001, item, 0).Replace("""qtde_aec"":0,", """qtde_aec"":" & qtde & ",").
            Replace("""cod_item_aec"":"""",""sequencia_aec"":""""", If(estrutura = "", """cod_item_aec"":"""",""sequencia_aec"":""""", """cod_item_aec"":""" & estrutura & """,""sequencia_aec"":""001"""))
        ' The order matters. Each 0.1 is posted after its 0.9, so it meets a balance left of
        ' exactly 0.1 and must still be accepted, not answered 3.
        Assert.Equal("0 0 0 0", String.Join(" ", {fracao(3, "", "0.9"), fracao(3, "", "0.1"), fracao(4, "E4", "0.9"), fracao(4, "E4", "0.1")}.Select(Function(corpo) api.Postar("AcompContratos/ExportarDadosPK", corpo))))
        ' Precision 6 rounds both values to six decimal places before comparing. Two items each
        ' filled to 1 sum to 2.
        Assert.Equal(2.0, CDbl(api.Executar("SELECT SUM(Qtde_aec) FROM AcompExecContrato WHERE Empresa_aec = 14001 AND Item_aec IN (3, 4)")), 6)
    End Sub

    ''' <summary>A contract's measurements: RetornarMaiorMedicaoAbertaPorContrato answers the highest open one, VerificarSeUltimaMedicaoContrato how many are marked last; VerificarUnicidadeCSFPorAcompContrato tells whether the chosen follow-ups' services carry at most one fiscal service code.</summary>
    <Fact>
    Public Sub MedicoesDoContrato()
        ' Contract 14003 has measurement 1 with status 1, and measurements 2 and 3 with status 0.
        ' Only 2 is marked last. Measurement 9 belongs to contract 14004.
        api.Executar("INSERT INTO Medicoes (Empresa_med, Contrato_med, Cod_med, Status_med, Ultima_med) VALUES (14002, 14003, 1, 1, 0), (14002, 14003, 2, 0, 1), (14002, 14003, 3, 0, 0), (14002, 14004, 9, 0, 0)")
        ' S14A and S14B carry different fiscal service codes, and S14C carries none.
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, NumCsf_comp) VALUES ('S14A', 'Alvenaria 14', 1401), ('S14B', 'Reboco 14', 1402), ('S14C', 'Limpeza 14', NULL)")
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Qtde_aec, Status_aec) VALUES (14002, 14003, 1, 1, 'S14A', 1, 0), (14002, 14003, 2, 2, 'S14B', 1, 0), (14002, 14003, 3, 3, 'S14C', 1, 0)")

        ' 3 is the higher of 14003's status-0 measurements. Measurement 9 is higher but belongs to
        ' another contract, so it is not answered.
        Assert.Equal("3", api.Postar("AcompContratos/RetornarMaiorMedicaoAbertaPorContrato", "{""cod_empresa"":14002,""cod_contrato"":14003}"))
        ' The count is of Ultima_med 1 rows for the contract: only measurement 2.
        Assert.Equal("1", api.Postar("AcompContratos/VerificarSeUltimaMedicaoContrato", "{""empresa"":14002,""contrato"":14003}"))
        ' Follow-ups 1 and 3 bring code 1401 and a NULL. A NULL does not count as a second code,
        ' so the answer is true. cod_acomp goes out as an array of strings.
        Assert.Equal("true", api.Postar("AcompContratos/VerificarUnicidadeCSFPorAcompContrato", "{""cod_empresa"":14002,""cod_contrato"":14003,""cod_acomp"":[""1"",""3""]}"))
        ' Follow-ups 1 and 2 bring 1401 and 1402, two different codes, so the answer is false.
        Assert.Equal("false", api.Postar("AcompContratos/VerificarUnicidadeCSFPorAcompContrato", "{""cod_empresa"":14002,""cod_contrato"":14003,""cod_acomp"":[""1"",""2""]}"))
    End Sub

    ''' <summary>A work's months: PeriodoObra answers the months of the work's span that are still open, PeriodoObraPorTipo all of them or only the closed ones; ConsultarObraPorChave and ConsultarObraParametroPorEmpresaObra read the work and its proposal parameters; ObterCasasDecimaisDoContrato answers the contract's own decimal places.</summary>
    <Fact>
    Public Sub MesesDaObraECasasDoContrato()
        ' The work's span starts and ends partway through a month, yet whole months are answered
        ' from its first month to its last, four in all.
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Dtini_obr, Dtfim_obr) VALUES (14003, 'P14', 'Predio 14003', '2025-11-10', '2026-02-20')")
        ' One Volta row with status 1 marks the span's second month. The other months have none.
        api.Executar("INSERT INTO Volta (Empresa_vo, Obra_vo, Mes_vo, Quem_vo, Data_vo, Status_vo) VALUES (14003, 'P14', '2025-12-01', 'fech14', '2026-01-05', 1)")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Situacao_cont, Status_cont, CasaDecQtde_Cont, CasaDecPreco_Cont) VALUES (14003, 14005, 'P14', 0, 1, 3, 4)")
        ' meses reads the first element's Meses table, drops its first entry and joins the Mes
        ' texts, which come as month/year.
        Dim meses = Function(rota As String, corpo As String) String.Join("|", JArray.Parse(api.Postar("AcompContratos/" & rota, corpo))(0)("Meses").Skip(1).Select(Function(l) CStr(l("Mes"))))

        ' Only the month with the Volta row is missing from this answer.
        Assert.Equal("11/2025|01/2026|02/2026", meses("PeriodoObra", "{""empresa"":14003,""obra"":""P14""}"))
        ' tipobusca_meses 0 answers every month of the span, the closed one included.
        Assert.Equal("11/2025|12/2025|01/2026|02/2026", meses("PeriodoObraPorTipo", "{""empresa"":14003,""obra"":""P14"",""tipobusca_meses"":0}"))
        ' tipobusca_meses 2 answers only the month that has the Volta row.
        Assert.Equal("12/2025", meses("PeriodoObraPorTipo", "{""empresa"":14003,""obra"":""P14"",""tipobusca_meses"":2}"))
        ' The work gets two parameter rows: 30 days at 2.5 and 60 days at 5.
        api.Executar("INSERT INTO ObraParametroProposta (Empresa_opp, Obra_opp, Dias_opp, PorcRec_opp) VALUES (14003, 'P14', 30, 2.5), (14003, 'P14', 60, 5)")
        ' Entry 1 of the Obras table is read directly. Its entry 0 is the one the other table
        ' reads skip.
        Assert.Equal("Predio 14003", CStr(JArray.Parse(api.Postar("AcompContratos/ConsultarObraPorChave", "{""obra"":""P14"",""empresa"":14003}"))(0)("Obras")(1)("Descr_obr")))
        ' The rows are sorted as text, so the test does not depend on the order the route returns
        ' them in. InvariantCulture writes 2.5 with a dot whatever the machine's culture.
        Assert.Equal("30 2.5|60 5", String.Join("|", JArray.Parse(api.Postar("AcompContratos/ConsultarObraParametroPorEmpresaObra", "{""empresa"":14003,""obra"":""P14""}"))(0)("ObraParametroProposta").Skip(1).
            Select(Function(l) $"{l("Dias_opp")} {CDbl(l("PorcRec_opp")).ToString(Globalization.CultureInfo.InvariantCulture)}").OrderBy(Function(t) t)))
        ' With tpconfcasas_decimais 1, the places answered are the contract's CasaDecQtde_Cont 3
        ' and CasaDecPreco_Cont 4 seeded above.
        Dim casas = JObject.Parse(api.Postar("AcompContratos/ObterCasasDecimaisDoContrato", "{""tpconfcasas_decimais"":1,""empresa"":14003,""cod_contrato"":14005}"))
        Assert.Equal("3 4", $"{casas("Qtde")} {casas("Preco")}")
    End Sub

    ''' <summary>A contract item's structure line: ObterQtdeDaEstruturaDoContrato answers its quantity, RetornarQtdeAcEstrutura the quantity followed up on it alone, while RetornarQtdeAcItem sums the whole item's follow-ups.</summary>
    <Fact>
    Public Sub EstruturaDoItemDoContrato()
        ' Item 1 has two structure lines of the same service: E1 at sequence 001 with 40, and E2
        ' at 002 with 25.
        api.Executar("INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Sequencia_est, Serv_est, Tipo_est, CodItem_est, Qtde_est) VALUES (14004, 14006, 1, '001', 'S14E', 0, 'E1', 40), (14004, 14006, 1, '002', 'S14E', 0, 'E2', 25)")
        ' E1 gets two follow-ups, 5 and 7. E2 gets one, 3.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, CodItem_aec, Sequencia_aec, Qtde_aec, Status_aec) VALUES " &
            "(14004, 14006, 1, 1, 'S14E', 'E1', '001', 5, 0), (14004, 14006, 2, 1, 'S14E', 'E1', '001', 7, 0), (14004, 14006, 3, 1, 'S14E', 'E2', '002', 3, 0)")

        ' The line's own Qtde_est 40 is answered, not the 65 of both lines.
        Assert.Equal("40.0", api.Postar("AcompContratos/ObterQtdeDaEstruturaDoContrato", "{""empresa"":14004,""numero_contrato"":14006,""servico"":""S14E"",""cod_item"":""E1"",""sequencia"":""001"",""item_cont"":1}"))
        ' E1 alone: 5 plus 7 is 12. E2's 3 is left out.
        Assert.Equal("12.0", api.Postar("AcompContratos/RetornarQtdeAcEstrutura", "{""codigo_emp"":14004,""cod_cont"":14006,""num_item"":1,""cod_est"":""E1"",""seq_est"":""001""}"))
        ' The whole item: 5 plus 7 plus 3 is 15, whatever the structure line.
        Assert.Equal("15.0", api.Postar("AcompContratos/RetornarQtdeAcItem", "{""codigo_emp"":14004,""cod_cont"":14006,""num_item"":1}"))
    End Sub

    ''' <summary>ContratoValidoParaAlteracaoDeItensOuAcompanhamentos lets follow-ups be entered on an approved contract within its term, and refuses a date past its end or a contract not approved, telling why.</summary>
    <Fact>
    Public Sub ContratoValidoParaAcompanhar()
        ' Both contracts share the same term. 14007 has status 1 and 14008 has status 2.
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (14005, 14007, 'V14', '2026-01-01', '2026-06-30', 0, 1), (14005, 14008, 'V14', '2026-01-01', '2026-06-30', 0, 2)")
        ' All three checks are on and the start date lies inside the term, so only the end date
        ' and the contract vary between calls.
        Dim validade = Function(contrato As Integer, termino As String) JObject.Parse(api.Postar("AcompContratos/ContratoValidoParaAlteracaoDeItensOuAcompanhamentos",
            "{""tp_alteracao"":2,""tp_acao"":0,""valida_aprovacao"":true,""valida_situacao"":true,""valida_datas"":true,""data_ini"":""2026-02-01"",""data_termino"":""" & termino & """,""empresa"":14005,""cod_contrato"":" & contrato & "}"))

        ' An end date inside the term on the approved contract passes.
        Assert.True(validade(14007, "2026-03-01").Value(Of Boolean)("ContratoValido"))
        ' The end date lies past the term's end, so the message names the period and the contract.
        Dim fora = validade(14007, "2026-08-01")
        Assert.False(fora.Value(Of Boolean)("ContratoValido"))
        Assert.Contains("fora da vigência do contrato 14007", fora.Value(Of String)("MensValidacao"))
        ' The dates are valid here, so the refusal comes from the approval alone.
        Dim naoAprovado = validade(14008, "2026-03-01")
        Assert.False(naoAprovado.Value(Of Boolean)("ContratoValido"))
        Assert.Contains("o contrato 14008 não está aprovado", naoAprovado.Value(Of String)("MensValidacao"))
    End Sub

    ''' <summary>A user's open service follow-ups: ConsultarEmpresaObrasAcompanhamentoExecucao lists the works the user reaches that have open follow-ups, ExportarServicosPorEmpresaObraUsuario the open follow-ups of one of them with the contract's supplier (empty for a contract with no linked person) and value; BuscarEmpresas, BuscarObras and BuscarDadosEmObras list the companies and the active works the user reaches (the last one leaving out managerial works when asked), BuscarObraFiscal answers a work's fiscal work.</summary>
    <Fact>
    Public Sub ServicosAbertosDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (14006, 'Empresa 14006')")
        ' W14 is active, ordinary and has fiscal work F14. W14B is the same but the user has no
        ' ObrUsr row for it. W14G has TipoObra_obr 5. W14X has Status_obr 1.
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, TipoObra_obr, Fisc_obr) VALUES (14006, 'W14', 'Obra com acesso', 0, 0, 'F14'), (14006, 'W14B', 'Obra sem acesso', 0, 0, NULL), " &
            "(14006, 'W14G', 'Obra gerencial', 0, 5, NULL), (14006, 'W14X', 'Obra encerrada', 1, 0, NULL)")
        ' The user reaches W14, W14G and W14X, but not W14B.
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('ac14usr', 14006, 'W14'), ('ac14usr', 14006, 'W14G'), ('ac14usr', 14006, 'W14X')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (14006, 'Empreiteira 14006')")
        ' Contract 14009 on W14 and 14010 on W14B both name person 14006. Contract 55200 on W14
        ' has no CodPes_cont, which gives the empty supplier below.
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Situacao_cont, Status_cont, CodPes_cont, Objeto_cont) VALUES (14006, 14009, 'W14', 0, 1, 14006, 'Pintura'), (14006, 14010, 'W14B', 0, 1, 14006, 'Piso'), (14006, 55200, 'W14', 0, 1, NULL, 'Pintura')")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens, TipoServMat_Itens) VALUES (14006, 14009, 1, 'S14P', 100, 20, 0), (14006, 14010, 1, 'S14Q', 100, 20, 0), (14006, 55200, 1, 'S55P', 10, 20, 0)")
        ' Contract 14009 has follow-up 1 with status 0 and 5, and follow-up 2 with status 1 and 3.
        ' Contract 14010's and 55200's single follow-ups have status 0.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, CodItem_aec, Sequencia_aec, Qtde_aec, Porc_aec, Status_aec) VALUES " &
            "(14006, 14009, 1, 1, 'S14P', '', '0', 5, 5, 0), (14006, 14009, 2, 1, 'S14P', '', '0', 3, 3, 1), (14006, 14010, 1, 1, 'S14Q', '', '0', 4, 4, 0), (14006, 55200, 1, 1, 'S55P', '', '0', 5, 5, 0)")

        Dim obras = JArray.Parse(api.Postar("AcompContratos/ConsultarEmpresaObrasAcompanhamentoExecucao", "{""usuario"":""ac14usr""}"))
        ' Only W14 is listed. W14B has an open follow-up but the user cannot reach it. W14G and
        ' W14X have no follow-ups.
        Assert.Equal("14006 W14 Obra com acesso", String.Join("|", obras.Select(Function(l) $"{l("Empresa_aec")} {l("Cod_obr")} {l("Descr_obr")}")))
        Dim servicos = JArray.Parse(api.Postar("AcompContratos/ExportarServicosPorEmpresaObraUsuario", "{""codigo_empresa"":14006,""codigo_obra"":""W14"",""usuario"":""ac14usr""}"))
        ' Follow-up 2 of 14009, with status 1, is left out. Each listed value is 5 times the price
        ' 20, which is 100. 55200 comes with an empty name. The lines are sorted because the
        ' route's order is not asserted.
        Assert.Equal("14009 1 S14P [Empreiteira 14006] 100|55200 1 S55P [] 100", String.Join("|", servicos.Select(Function(l) $"{l("Contrato_aec")} {l("Cod_aec")} {l("Serv_aec")} [{l("Nome_pes")}] {CDbl(l("ValorTotal"))}").OrderBy(Function(l) l)))

        ' This tabela takes element 0's first property as a table, drops its first row and joins
        ' the named field from each remaining row.
        Dim tabela = Function(rota As String, corpo As String, campo As String) String.Join("|", CType(JArray.Parse(api.Postar("AcompContratos/" & rota, corpo))(0).First, JProperty).Value.Skip(1).Select(Function(l) CStr(l(campo))))
        Assert.Equal("14006", tabela("BuscarEmpresas", "{""usr"":""ac14usr""}", "Codigo_emp"))
        ' W14B is missing for lack of access and W14X for its Status_obr 1. W14G stays in this
        ' list.
        Assert.Equal("W14|W14G", tabela("BuscarObras", "{""usr"":""ac14usr"",""r_emp"":14006}", "Cod_obr"))
        ' With filtraobr_ger true, W14G, of TipoObra_obr 5, drops out too. campos_retorno names
        ' the columns to return.
        Assert.Equal("W14", tabela("BuscarDadosEmObras", "{""usr"":""ac14usr"",""r_emp"":14006,""campos_retorno"":""Obras.Cod_obr, Obras.Descr_obr"",""filtraobr_ger"":true}", "Cod_obr"))
        ' The fiscal work is answered as a JSON string, quotes included.
        Assert.Equal("""F14""", api.Postar("AcompContratos/BuscarObraFiscal", "{""r_emp"":14006,""obra"":""W14""}"))
    End Sub

    ''' <summary>A follow-up saved for an item with no structure (no sequence, no structure item) is listed in the user's open services.</summary>
    <Fact>
    Public Sub AcompanhamentoSemEstruturaListadoNosServicosAbertos()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (20170, 'Empresa 20170')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, TipoObra_obr) VALUES (20170, 'W4017', 'Obra 40170', 0, 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('u40170', 20170, 'W4017')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont, Objeto_cont) VALUES (20170, 40170, 'W4017', '2024-01-01', '2099-12-31', 0, 1, 'Pintura')")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens, TipoServMat_Itens) VALUES (20170, 40170, 1, 'S4017', 100, 20, 0)")
        ' Unlike the other saves, this body leaves Sequencia_aec and CodItem_aec out entirely
        ' instead of sending them empty.
        api.Postar("AcompContratos/GravarAcompanhamentoContrato", "{""acomp_exec_contrato"":{""QtdeAcomp_aec"":4,""TipoTotalizacao_aec"":1,""Empresa_aec"":20170,""Contrato_aec"":40170," &
            """Item_aec"":1,""Serv_aec"":""S4017"",""Porc_aec"":4,""Status_aec"":0,""DtInicio_aec"":""2024-03-01"",""DtFim_aec"":""2024-03-01""}," &
            """casadec_cont"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""W4017"",""empresa_ativa"":20170}")

        Dim servicos = JArray.Parse(api.Postar("AcompContratos/ExportarServicosPorEmpresaObraUsuario", "{""codigo_empresa"":20170,""codigo_obra"":""W4017"",""usuario"":""u40170""}"))
        ' The open follow-up gets code 1. Its value is 4 times the item's price 20, which is 80.
        Assert.Equal("40170 1 S4017 80", String.Join("|", servicos.Select(Function(l) $"{l("Contrato_aec")} {l("Cod_aec")} {l("Serv_aec")} {CDbl(l("ValorTotal"))}")))
    End Sub

    ''' <summary>
    ''' An open follow-up of a structure item whose service's open inspection (FVS) is kept by unit and structure lists the
    ''' questionnaire of the service's screen answered for that unit and structure as answered (Respondido 1).
    ''' </summary>
    <Fact>
    Public Sub QuestionarioRespondidoDaFvsPorUnidadeEstrutura()
        ' The company is inserted only when absent, so a row already there does not make the
        ' insert fail.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32756, 'Empresa 32756' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32756)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32756, 'H3C', 'Obra H3C', 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('h3usr', 32756, 'H3C')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Situacao_cont, Status_cont, Objeto_cont) VALUES (32756, 55700, 'H3C', 0, 1, 'Reboco')")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens, TipoServMat_Itens) VALUES (32756, 55700, 1, 'S557', 10, 20, 0)")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger) VALUES ('E557', 'Parede 557')")
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, CodItem_aec, Sequencia_aec, Qtde_aec, Porc_aec, Status_aec) VALUES (32756, 55700, 1, 1, 'S557', 'E557', '1', 5, 5, 0)")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp) VALUES ('S557', 'Reboco 557')")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (55700, 'Apto 557')")
        ' UnidadePer gives product 55700 its unit 1 on the work, the unit the FVS rows below refer
        ' to.
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid) VALUES (32756, 'H3C', 55700, 1, 'A-557')")
        api.Executar("INSERT INTO RegistroControleServico (Emp_ContServ, Obra_ContServ, Num_ContServ, CodServico_ContServ, LocalRegistro_ContServ, Responsavel_ContServ) VALUES (32756, 'H3C', 55700, 'S557', 'Bloco', 'Resp')")
        api.Executar("INSERT INTO FVSUnidade (Empresa_FvsUn, Obra_FvsUn, CodServico_FvsUn, NumContServ_FvsUn, Prod_FvsUn, NumPer_FvsUn, Aprovada_FvsUn) VALUES (32756, 'H3C', 'S557', 55700, 55700, 1, 0)")
        ' The FVS by unit and structure names sequence '1' and structure item E557, the same pair
        ' as the follow-up seeded above.
        api.Executar("INSERT INTO FVSUnidadeEstrutura (Empresa_FvsUnEst, Obra_FvsUnEst, CodServico_FvsUnEst, NumContServ_FvsUnEst, Prod_FvsUnEst, NumPer_FvsUnEst, Sequencia_FvsUnEst, Tipo_FvsUnEst, CodItem_FvsUnEst, Aprovada_FvsUnEst) " &
                     "VALUES (32756, 'H3C', 'S557', 55700, 55700, 1, '1', 1, 'E557', 0)")
        api.Executar("INSERT INTO Formulario (Num_Form, Descr_Form, AtInat_form) VALUES (32757, 'Checklist 557', 0)")
        ' FormTipoPesq ties form 32757 to the screen code 'frmCadConServico'. FormTipoPesqReg then
        ' ties that pair to the identifier naming service S557.
        api.Executar("INSERT INTO FormTipoPesq (NumForm_ftp, CodFrm_ftp) VALUES (32757, 'frmCadConServico')")
        api.Executar("INSERT INTO FormTipoPesqReg (NumForm_ftpR, CodFrm_ftpR, Identificador_ftpR) VALUES (32757, 'frmCadConServico', 'CompGeral S557')")
        ' The questionnaire's identifier is assembled from values the FVSUnidadeEstrutura row
        ' holds. Its presence is what the reply must report as Respondido 1.
        api.Executar("INSERT INTO Questionario (NumForm_Quest, Identificador_Quest, DataCad_Quest, UsrCad_Quest) VALUES (32757, 'FVSUnidadeEstrutura 55700-S557-H3C-55700-1-1-32756', '2024-05-02', 'h3usr')")

        Dim servicos = JArray.Parse(api.Postar("AcompContratos/ExportarServicosPorEmpresaObraUsuario", "{""codigo_empresa"":32756,""codigo_obra"":""H3C"",""usuario"":""h3usr""}"))
        ' Each service line's fvs list is flattened, then each FVS's Questionarios, so the one
        ' questionnaire is found wherever it sits.
        Assert.Equal("32757 Checklist 557 1", String.Join("|", servicos.SelectMany(Function(l) l("fvs")).SelectMany(Function(f) f("Questionarios")).Select(Function(q) $"{q("Num_Form")} {q("Descr_Form")} {q("Respondido")}")))
    End Sub

    ''' <summary>
    ''' A follow-up with an inspection (FVS) of its own, listed after one whose FVS is kept by unit and structure, is exported
    ''' with its own FVS.
    ''' </summary>
    <Fact>
    Public Sub FvsPropriaDepoisDeFvsPorUnidadeEstrutura()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (25810, 'Empresa 25810')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (25810, 'W2581', 'Obra 2581', 0)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('u25810', 25810, 'W2581')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, Situacao_cont, Status_cont, Objeto_cont) VALUES (25810, 25810, 'W2581', 0, 1, 'Reboco')")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens, TipoServMat_Itens) VALUES (25810, 25810, 1, 'S2581', 10, 20, 0), (25810, 25810, 2, 'S2582', 10, 20, 0)")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger) VALUES ('E2581', 'Parede 2581')")
        ' Follow-up 1 is on a structure line of item 1. Follow-up 2, on item 2, has no structure.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, CodItem_aec, Sequencia_aec, Qtde_aec, Porc_aec, Status_aec) VALUES " &
            "(25810, 25810, 1, 1, 'S2581', 'E2581', '1', 5, 5, 0), (25810, 25810, 2, 2, 'S2582', '', '0', 5, 5, 0)")
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp) VALUES ('S2581', 'Reboco 2581'), ('S2582', 'Pintura 2582')")
        api.Executar("INSERT INTO PrdSrv (NumProd_psc, Descricao_psc) VALUES (25810, 'Apto 2581')")
        api.Executar("INSERT INTO UnidadePer (Empresa_unid, Obra_unid, Prod_unid, NumPer_unid, Identificador_unid) VALUES (25810, 'W2581', 25810, 1, 'A-2581')")
        ' Register 25810 has no Origem. Register 25811's Origem carries follow-up 2's code, its
        ' service S2582 and work W2581.
        api.Executar("INSERT INTO RegistroControleServico (Emp_ContServ, Obra_ContServ, Num_ContServ, CodServico_ContServ, LocalRegistro_ContServ, Responsavel_ContServ, Origem_ContServ) VALUES " &
            "(25810, 'W2581', 25810, 'S2581', 'Bloco', 'Resp', NULL), (25810, 'W2581', 25811, 'S2582', 'Sala', 'Resp', 'ACOMPEXECCONTRATO 2-25810-S2582-W2581-25810')")
        api.Executar("INSERT INTO FVSUnidade (Empresa_FvsUn, Obra_FvsUn, CodServico_FvsUn, NumContServ_FvsUn, Prod_FvsUn, NumPer_FvsUn, Aprovada_FvsUn) VALUES (25810, 'W2581', 'S2581', 25810, 25810, 1, 0)")
        api.Executar("INSERT INTO FVSUnidadeEstrutura (Empresa_FvsUnEst, Obra_FvsUnEst, CodServico_FvsUnEst, NumContServ_FvsUnEst, Prod_FvsUnEst, NumPer_FvsUnEst, Sequencia_FvsUnEst, Tipo_FvsUnEst, CodItem_FvsUnEst, Aprovada_FvsUnEst) " &
                     "VALUES (25810, 'W2581', 'S2581', 25810, 25810, 1, '1', 1, 'E2581', 0)")

        Dim servicos = JArray.Parse(api.Postar("AcompContratos/ExportarServicosPorEmpresaObraUsuario", "{""codigo_empresa"":25810,""codigo_obra"":""W2581"",""usuario"":""u25810""}"))
        ' Each follow-up must list only its own register: 25810 for the structure follow-up and
        ' 25811 for the second. The lines are read in reply order, with the structure follow-up
        ' first.
        Assert.Equal("S2581 25810|S2582 25811", String.Join("|", servicos.Select(Function(l) $"{l("Serv_aec")} {String.Join(",", l("fvs").Select(Function(f) CStr(f("Num_ContServ"))))}")))
    End Sub

    ''' <summary>
    ''' A contract's follow-up is refused, and not saved, once the contract's end plus its grace days has passed; a contract
    ''' ended as long ago with no grace set is not blocked.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoRecusadoComPrazoECarenciaVencidos()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31780, 'Empresa 31780')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (31780, 'AC31', 'Torre 31780')")
        ' Both contracts end on the same day. 31780 has 10 grace days and 31781 has none set.
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont, CarenciaBloqueioPrazo_cont) VALUES " &
                     "(31780, 31780, 'AC31', '2024-01-01', '2024-01-31', 0, 1, 10), (31780, 31781, 'AC31', '2024-01-01', '2024-01-31', 0, 1, NULL)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (31780, 31780, 1, 'S31', 100, 50), (31780, 31781, 1, 'S31', 100, 50)")
        ' The post goes through the fixture's HTTP client directly, with the route's api/v1
        ' prefix, so the status code and body of a refusal can be read. .Result waits for the
        ' reply.
        Dim gravar = Function(contrato As Integer) api.Cliente.PostAsync("api/v1/AcompContratos/GravarAcompanhamentoContrato", New StringContent("{""acomp_exec_contrato"":{""QtdeAcomp_aec"":4,""TipoTotalizacao_aec"":1," &
            """Empresa_aec"":31780,""Contrato_aec"":" & contrato & ",""Item_aec"":1,""Serv_aec"":""S31"",""Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":4,""DtInicio_aec"":""2024-01-10"",""DtFim_aec"":""2024-01-10"",""Status_aec"":0}," &
            """casadec_cont"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC31"",""empresa_ativa"":31780}", Text.Encoding.UTF8, "application/json")).Result

        ' The follow-up's own dates fall inside the term, so the refusal comes from the end plus
        ' grace having passed, not from the dates posted.
        Dim vencido = gravar(31780)
        Assert.Equal(Net.HttpStatusCode.BadRequest, vencido.StatusCode)
        Assert.Contains("Acompanhamento de execução do contrato não pode ser realizado, pois prazo do contrato está vencido.", vencido.Content.ReadAsStringAsync().Result)
        Assert.Equal(Net.HttpStatusCode.OK, gravar(31781).StatusCode)
        ' The row read is expected to belong to contract 31781.
        Assert.Equal("31781", CStr(api.Executar("SELECT CAST(Contrato_aec AS VARCHAR) FROM AcompExecContrato WHERE Empresa_aec = 31780")))
    End Sub

    ''' <summary>
    ''' A follow-up the save refuses (its contract is not approved) is answered as refused, with its reason, and nothing is
    ''' written.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoDeContratoNaoAprovadoERecusado()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32761, 'Empresa 32761' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32761)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32761, 'AC61', 'Torre 32761')")
        ' Status_cont 0 is not approved, like status 2 in the other tests.
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (32761, 61000, 'AC61', '2024-01-01', '2099-12-31', 0, 0)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (32761, 61000, 1, 'S61', 100, 50)")
        Dim resposta = api.Cliente.PostAsync("api/v1/AcompContratos/GravarAcompanhamentoContrato", New StringContent("{""acomp_exec_contrato"":{""QtdeAcomp_aec"":5,""TipoTotalizacao_aec"":1," &
            """Empresa_aec"":32761,""Contrato_aec"":61000,""Item_aec"":1,""Serv_aec"":""S61"",""Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":5,""DtInicio_aec"":""2024-03-01"",""DtFim_aec"":""2024-03-01"",""Status_aec"":0}," &
            """casadec_cont"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC61"",""empresa_ativa"":32761}", Text.Encoding.UTF8, "application/json")).Result

        ' The save's refusal comes back as BadRequest with the reason in the body, not as a reply
        ' object with AcompValido false.
        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("o contrato 61000 não está aprovado", resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM AcompExecContrato WHERE Empresa_aec = 32761")))
    End Sub

    ''' <summary>
    ''' A contract's follow-up is not deleted while it has an attachment, when its status changed since it was read, nor at
    ''' status 2 while its measurement exists; each refusal is answered and the follow-ups stay.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoNaoExcluidoComAnexoStatusAlteradoOuMedicao()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31880, 'Empresa 31880')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (31880, 'AC38', 'Torre 31880')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (31880, 31880, 'AC38', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (31880, 31880, 1, 'S38', 100, 50)")
        ' Follow-up 1 has an attachment. Follow-up 2 is stored with status 1. Follow-up 3 has
        ' status 2 and measurement 1.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Sequencia_aec, CodItem_aec, Qtde_aec, Porc_aec, DtInicio_aec, DtFim_aec, Status_aec, Anexos_aec, CodMed_aec) VALUES " &
                     "(31880, 31880, 1, 1, 'S38', '', '', 4, 4, '2024-03-01', '2024-03-01', 0, 1, NULL), (31880, 31880, 2, 1, 'S38', '', '', 4, 4, '2024-03-01', '2024-03-01', 1, 0, NULL), " &
                     "(31880, 31880, 3, 1, 'S38', '', '', 4, 4, '2024-03-01', '2024-03-01', 2, 0, 1)")
        ' The measurement row makes follow-up 3's CodMed_aec point at an existing measurement.
        api.Executar("INSERT INTO Medicoes (Empresa_med, Contrato_med, Cod_med, Status_med) VALUES (31880, 31880, 1, 0)")
        ' Every body sends CodMed_aec 1. Only the code and the status vary, so each case differs
        ' from its stored row in just what it checks.
        Dim excluir = Function(codigo As Integer, status As Integer) JObject.Parse(api.Postar("AcompContratos/ExcluirAcompanhamento", "{""acomp"":{""Cod_aec"":" & codigo & ",""Qtde_aec"":4," &
            """QtdeAcomp_aec"":4,""TipoTotalizacao_aec"":1,""Empresa_aec"":31880,""Contrato_aec"":31880,""Item_aec"":1,""Serv_aec"":""S38"",""Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":4," &
            """DtInicio_aec"":""2024-03-01"",""DtFim_aec"":""2024-03-01"",""Status_aec"":" & status & ",""CodMed_aec"":1},""codigo_empresa"":31880,""codigo_obra"":""AC38"",""mes_pl"":""2024-03-01""}"))

        ' Follow-up 2 is sent with status 0 while its row holds 1, which is taken as a change by
        ' another user. Follow-up 3 is sent with its stored status 2.
        For Each caso In {(1, 0, "Não será possível excluir o acompanhamento devido possuir anexo vinculado."), (2, 0, "O acompanhamento foi alterado por um outro usuário UAU!"),
                          (3, 2, "Não é possível remover o Acompanhamento 3, pois está sendo utilizado")}
            Dim resposta = excluir(caso.Item1, caso.Item2)
            Assert.False(resposta.Value(Of Boolean)("AcompValido"))
            Assert.Contains(caso.Item3, resposta.Value(Of String)("MensValidacao"))
        Next
        ' All three rows remain after the three refused deletes.
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM AcompExecContrato WHERE Empresa_aec = 31880")))
    End Sub

    ''' <summary>
    ''' A structure follow-up beyond its line's balance keeps the line's balance and passes the rest to the same sequence of the
    ''' service's other contract items, only where that sequence hangs from the same root structure item: item 2, whose root
    ''' "1" is another structure item, gets none of it, and item 3, under the same root, takes it.
    ''' </summary>
    <Fact>
    Public Sub ExcessoDoAcompanhamentoDaEstruturaSoVaiAoItemDeMesmaRaiz()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (13700, 'Empresa 13700')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (13700, 'H137', 'Torre 13700')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (13700, 13700, 'H137', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (13700, 13700, 1, 'S137', 100, 50), (13700, 13700, 2, 'S137', 100, 50), (13700, 13700, 3, 'S137', 100, 50)")
        ' BL137A and BL137B are two different root structure items. AP137 sits under both.
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('BL137A', 'Bloco A', 0), ('BL137B', 'Bloco B', 0), ('AP137', 'Apartamento', 0)")
        ' Every item has line '1' as a root and line '1.1' under it. Item 1 holds 10 on each line,
        ' and items 2 and 3 hold 20.
        api.Executar("INSERT INTO EstruturaContrato (Empresa_est, Contrato_est, Item_est, Sequencia_est, Serv_est, Tipo_est, CodItem_est, Qtde_est) VALUES " &
                     "(13700, 13700, 1, '1', 'S137', 0, 'BL137A', 10), (13700, 13700, 1, '1.1', 'S137', 0, 'AP137', 10), " &
                     "(13700, 13700, 2, '1', 'S137', 0, 'BL137B', 20), (13700, 13700, 2, '1.1', 'S137', 0, 'AP137', 20), " &
                     "(13700, 13700, 3, '1', 'S137', 0, 'BL137A', 20), (13700, 13700, 3, '1.1', 'S137', 0, 'AP137', 20)")

        Dim resposta = JObject.Parse(api.Postar("AcompContratos/GravarAcompanhamentoContrato", "{""acomp_exec_contrato"":{""QtdeAcomp_aec"":15,""TipoTotalizacao_aec"":1,""Empresa_aec"":13700," &
            """Contrato_aec"":13700,""Item_aec"":1,""Serv_aec"":""S137"",""Sequencia_aec"":""1.1"",""CodItem_aec"":""AP137"",""Porc_aec"":15,""DtInicio_aec"":""2024-03-01""," &
            """DtFim_aec"":""2024-03-01"",""Status_aec"":0},""casadec_cont"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""H137"",""empresa_ativa"":13700}"))

        ' GravarAcompanhamentoContrato answers Sucesso, where GravarAcompanhamento answers
        ' AcompValido.
        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        ' COALESCE turns an item with no rows into 0. Without it the sum would be NULL and CDbl
        ' would fail on item 2.
        Dim gravados = Enumerable.Range(1, 3).Select(Function(i) $"{i} {CDbl(api.Executar($"SELECT COALESCE(SUM(Qtde_aec), 0) FROM AcompExecContrato WHERE Empresa_aec = 13700 AND Contrato_aec = 13700 AND Item_aec = {i}"))}")
        ' Item 1 keeps 10 of the 15. Item 2, under root BL137B, gets nothing. Item 3, under
        ' BL137A, takes the remaining 5 within its 20.
        Assert.Equal("1 10|2 0|3 5", String.Join("|", gravados))
    End Sub

    ''' <summary>
    ''' A follow-up beyond its item's balance keeps the item's balance and passes the rest to the service's next item, which
    ''' takes it within its own balance: 150 on item 1 of 100 leaves 100 on item 1 and 50 on item 2 of 100.
    ''' </summary>
    <Fact>
    Public Sub ExcessoDoAcompanhamentoVaiAoOutroItemDoServicoDentroDoSeuSaldo()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (18301, 'Empresa 18301')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (18301, 'H183', 'Torre 18301')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (18301, 18301, 'H183', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (18301, 18301, 1, 'S183', 100, 50), (18301, 18301, 2, 'S183', 100, 50)")

        ' The share is sent as 50 while the quantity is 150. Only the quantities are summed below.
        Dim resposta = JObject.Parse(api.Postar("AcompContratos/GravarAcompanhamentoContrato", "{""acomp_exec_contrato"":{""QtdeAcomp_aec"":150,""TipoTotalizacao_aec"":1,""Empresa_aec"":18301," &
            """Contrato_aec"":18301,""Item_aec"":1,""Serv_aec"":""S183"",""Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":50,""DtInicio_aec"":""2024-03-01""," &
            """DtFim_aec"":""2024-03-01"",""Status_aec"":0},""casadec_cont"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""H183"",""empresa_ativa"":18301}"))

        Assert.True(resposta.Value(Of Boolean)("Sucesso"), resposta.ToString())
        Dim gravados = Enumerable.Range(1, 2).Select(Function(i) $"{i} {CDbl(api.Executar($"SELECT COALESCE(SUM(Qtde_aec), 0) FROM AcompExecContrato WHERE Empresa_aec = 18301 AND Contrato_aec = 18301 AND Item_aec = {i}"))}")
        ' Item 1 is capped at its 100. The remaining 50 fits item 2's 100.
        Assert.Equal("1 100|2 50", String.Join("|", gravados))
    End Sub

    ''' <summary>The service answers that it is connected.</summary>
    <Fact>
    Public Sub ServicoConectado()
        ' The reply is a JSON string, so the quotes are part of the expected text.
        Assert.Equal("""Conectado""", api.Postar("AcompContratos/WebServiceOK", "{}"))
    End Sub

    ''' <summary>
    ''' A contract item's follow-up sent again under its code is changed in place: its quantity, share and dates change, and
    ''' who made it, when, its general number and the contract's number control are kept, as is the contract's other follow-up;
    ''' the material applications it had (ItensContratoVinculoAcomp) are cleared, as the list save does with the bulletin the
    ''' route builds for it: no application is left of the quantity it no longer has.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoAlteradoPeloCodigoGuardaQuemOFez()
        api.Permitir("OBACCONT")
        api.Permitir("OBACSERV")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (29600, 'Empresa 29600')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (29600, 'AC296', 'Torre 29600')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (29600, 29600, 'AC296', '2024-01-01', '2099-12-31', 0, 1)")
        ' Item 1 is a service (TipoServMat_Itens 0) and item 2 a material (1).
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Descr_itens, Qtde_itens, Preco_itens, TipoServMat_Itens) VALUES " &
            "(29600, 29600, 1, 'S2960', 'Alvenaria', 100, 50, 0), (29600, 29600, 2, 'M1350', 'Bloco', 100, 5, 1)")
        ' Link 13500 ties material item 2 to service item 1.
        api.Executar("INSERT INTO ItensContratoVinculo (Num_icv, Empresa_icv, Contrato_icv, ItemMat_icv, ItemServ_icv) VALUES (13500, 29600, 29600, 2, 1)")
        ' Follow-ups 1 and 2 are on the service item. Follow-up 3 is on the material item. All
        ' three keep their creation date, user and general number.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Qtde_aec, Porc_aec, Status_aec, DtInicio_aec, DtFim_aec, DtCriacao_aec, Usuario_aec, CodGeral_aec) VALUES " &
            "(29600, 29600, 1, 1, 'S2960', 5, 5, 0, '2024-03-01', '2024-03-02', '2024-03-02', 'ROSA', 1), (29600, 29600, 2, 1, 'S2960', 7, 7, 0, '2024-03-03', '2024-03-04', '2024-03-04', 'ROSA', 2), " &
            "(29600, 29600, 3, 2, 'M1350', 20, 100, 1, '2024-03-01', '2024-03-02', '2024-03-02', 'ROSA', 3)")
        ' Follow-up 1 has 5 applied from material follow-up 3 under link 13500. This is the row
        ' expected gone after the change.
        api.Executar("INSERT INTO ItensContratoVinculoAcomp (NumIcv_icva, Empresa_icva, Contrato_icva, CodAec_icva, QtdeAplic_icva, CodMatAec_icva) VALUES (13500, 29600, 29600, 1, 5, 3)")
        ' The counter already stands at 2. A change in place must not move it to 3.
        api.Executar("INSERT INTO NumControl (Chave_Nc, UltimoNum_Nc) VALUES ('29600-ACOMPCONTRATO-29600', 2)")

        ' Sending Cod_aec 1 with CodGeral_aec 1 names the stored follow-up to change, not a new
        ' one.
        Dim corpo = "{""acomp"":{""Cod_aec"":1,""CodGeral_aec"":1,""QtdeAcomp_aec"":8,""TipoTotalizacao_aec"":1,""Empresa_aec"":29600,""Contrato_aec"":29600,""Item_aec"":1,""Serv_aec"":""S2960""," &
            """Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":8,""DtInicio_aec"":""2024-03-05"",""DtFim_aec"":""2024-03-06"",""Status_aec"":0,""Obs_aec"":"""",""Etapa_aec"":""""}," &
            """casadec_contrato"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC296"",""empresa_ativa"":29600}"
        Dim resposta = JObject.Parse(api.Postar("AcompContratos/GravarAcompanhamento", corpo))

        Assert.True(resposta.Value(Of Boolean)("AcompValido"), resposta.ToString())
        Assert.Equal(1, resposta.Value(Of Integer)("CodAec"))
        ' Style 120 with VARCHAR(10) keeps only the date. Quantity, share and start change to the
        ' posted 8, 8 and new start. The seeded user, creation date and general number 1 stay.
        Assert.Equal("8 8 2024-03-05 ROSA 2024-03-02 1", api.Executar("SELECT CAST(CAST(Qtde_aec AS INT) AS VARCHAR) + ' ' + CAST(CAST(Porc_aec AS INT) AS VARCHAR) + ' ' + CONVERT(VARCHAR(10), DtInicio_aec, 120) + ' ' + " &
            "Usuario_aec + ' ' + CONVERT(VARCHAR(10), DtCriacao_aec, 120) + ' ' + CAST(CodGeral_aec AS VARCHAR) FROM AcompExecContrato WHERE Empresa_aec = 29600 AND Contrato_aec = 29600 AND Cod_aec = 1"))
        ' Follow-up 2's 7 is untouched.
        Assert.Equal(7.0, CDbl(api.Executar("SELECT Qtde_aec FROM AcompExecContrato WHERE Empresa_aec = 29600 AND Contrato_aec = 29600 AND Cod_aec = 2")))
        ' Still three rows: the change added none.
        Assert.Equal(3, CInt(api.Executar("SELECT COUNT(*) FROM AcompExecContrato WHERE Empresa_aec = 29600 AND Contrato_aec = 29600")))
        Assert.Equal(2, CInt(api.Executar("SELECT UltimoNum_Nc FROM NumControl WHERE Chave_Nc = '29600-ACOMPCONTRATO-29600'")))
        ' No application row is left for the company.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ItensContratoVinculoAcomp WHERE Empresa_icva = 29600")))
    End Sub

    ''' <summary>
    ''' A follow-up changed under its code, here to a new quantity, takes back what its budget link put on the budget's monthly
    ''' service sheet, its stored quantity, found under the link's own budget and item, before the link is deleted: the sheet
    ''' keeps no quantity of a link that is gone.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoAlteradoTiraDaPlanilhaDoOrcamentoOQueSeuVinculoPos()
        api.Permitir("OBACCONT")
        api.Permitir("OBACSERV")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (18401, 'Empresa 18401')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (18401, 'AC184', 'Torre 18401')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (18401, 18401, 'AC184', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (18401, 18401, 1, 'S184', 100, 50)")
        ' Follow-up 1 holds 10.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Qtde_aec, Porc_aec, Status_aec, DtInicio_aec, DtFim_aec, DtCriacao_aec, Usuario_aec, CodGeral_aec) VALUES " &
            "(18401, 18401, 1, 1, 'S184', 10, 10, 0, '2024-03-01', '2024-03-02', '2024-03-02', 'ROSA', 1)")
        ' The link points at budget 18402, not the company's number, with item I184, month and
        ' sheet entry 1.
        api.Executar("INSERT INTO AcompExeOrcamento (Empresa_AcOrc, Contrato_AcOrc, CodAcomp_AcOrc, Item_AcOrc, Servico_AcOrc, MesPl_AcOrc, NumOrca_AcOrc, NumPas_AcOrc) VALUES (18401, 18401, 1, 'I184', 'S184', '2024-03-01', 18402, 1)")
        ' The sheet's entry 1 holds the 10 the link put there.
        api.Executar("INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas, Num_pas, Qtde_pas, DataCad_pas, UsrCad_pas) VALUES (18401, 'AC184', 18402, 'S184', 'I184', '2024-03-01', 1, 10, '2024-03-02', 'ROSA')")

        Dim corpo = "{""acomp"":{""Cod_aec"":1,""CodGeral_aec"":1,""QtdeAcomp_aec"":4,""TipoTotalizacao_aec"":1,""Empresa_aec"":18401,""Contrato_aec"":18401,""Item_aec"":1,""Serv_aec"":""S184""," &
            """Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":4,""DtInicio_aec"":""2024-03-04"",""DtFim_aec"":""2024-03-05"",""Status_aec"":0,""Obs_aec"":"""",""Etapa_aec"":""""}," &
            """casadec_contrato"":{""Qtde"":2,""Preco"":2,""Total"":2},""casadec_geral"":{""Qtde"":2,""Preco"":2,""Total"":2},""obra"":""AC184"",""empresa_ativa"":18401}"
        Dim resposta = JObject.Parse(api.Postar("AcompContratos/GravarAcompanhamento", corpo))

        Assert.True(resposta.Value(Of Boolean)("AcompValido"), resposta.ToString())
        ' The quantity is now 4. The link row is gone, and taking back 10 from 10 leaves no sheet
        ' row.
        Assert.Equal("4 0 0", api.Executar("SELECT CAST((SELECT Qtde_aec FROM AcompExecContrato WHERE Empresa_aec = 18401) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM AcompExeOrcamento WHERE Empresa_AcOrc = 18401) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM PlanilhaAcServico WHERE Empresa_pas = 18401) AS VARCHAR)"))
    End Sub

    ''' <summary>
    ''' A follow-up deleted through ExcluirAcompanhamento takes its budget link with it, and the quantity that link put on the
    ''' budget's monthly service sheet: the budget's services then answer nothing followed up.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoExcluidoTiraDoOrcamentoSeuVinculoESuaQuantidade()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (18403, 'Empresa 18403')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (18403, 'AC490', 'Torre 49000')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (18403, 49000, 'AC490', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (18403, 49000, 1, 'S490', 100, 50)")
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Qtde_aec, Porc_aec, Status_aec, DtInicio_aec, DtFim_aec, DtCriacao_aec, Usuario_aec, CodGeral_aec) VALUES " &
            "(18403, 49000, 1, 1, 'S490', 10, 100, 0, '2024-03-01', '2024-03-02', '2024-03-02', 'ROSA', 1)")
        api.Executar("INSERT INTO AcompExeOrcamento (Empresa_AcOrc, Contrato_AcOrc, CodAcomp_AcOrc, Item_AcOrc, Servico_AcOrc, MesPl_AcOrc, NumOrca_AcOrc, NumPas_AcOrc) VALUES (18403, 49000, 1, 'I490', 'S490', '2024-03-01', 1, 1)")
        api.Executar("INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas, Num_pas, Qtde_pas, DataCad_pas, UsrCad_pas) VALUES (18403, 'AC490', 1, 'S490', 'I490', '2024-03-01', 1, 10, '2024-03-02', 'ROSA')")
        ' The budget's Planilha row stays throughout, so S490 is still listed after the delete.
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (18403, 'AC490', 1, 'S490', 'I490', 100)")
        ' servicos drops the reply's first entry and prints each service with its QtdeAcomp.
        Dim servicos = Function() String.Join("|", JArray.Parse(api.Postar("Orcamento/ConsultarServicoOrcamentoPorOrcamento", "{""empresa"":18403,""obra"":""AC490"",""numOrcamento"":1,""tipoItem"":1}")).Skip(1).
            Select(Function(l) $"{l("Serv_pla")} {CInt(l("QtdeAcomp"))}"))
        ' Before the delete, the service shows the sheet's 10.
        Assert.Equal("S490 10", servicos())

        Dim resposta = JObject.Parse(api.Postar("AcompContratos/ExcluirAcompanhamento", "{""acomp"":{""Cod_aec"":1,""Qtde_aec"":10,""QtdeAcomp_aec"":10,""TipoTotalizacao_aec"":1,""Empresa_aec"":18403,""Contrato_aec"":49000," &
            """Item_aec"":1,""Serv_aec"":""S490"",""Sequencia_aec"":"""",""CodItem_aec"":"""",""Porc_aec"":100,""DtInicio_aec"":""2024-03-01"",""DtFim_aec"":""2024-03-02"",""Status_aec"":0}," &
            """codigo_empresa"":18403,""codigo_obra"":""AC490"",""mes_pl"":""2024-03-01""}"))

        Assert.True(resposta.Value(Of Boolean)("AcompValido"), resposta.ToString())
        ' Both the follow-up and its link are gone.
        Assert.Equal("0 0", api.Executar("SELECT CAST((SELECT COUNT(*) FROM AcompExecContrato WHERE Empresa_aec = 18403) AS VARCHAR) + ' ' + CAST((SELECT COUNT(*) FROM AcompExeOrcamento WHERE Empresa_AcOrc = 18403) AS VARCHAR)"))
        ' The service is still listed, now with 0 followed up.
        Assert.Equal("S490 0", servicos())
    End Sub

    ''' <summary>
    ''' A follow-up named by its keys alone (no follow-up sent) is deleted by the share it has stored: at 100% it stays once its
    ''' planning month is closed, and goes in a month still open.
    ''' </summary>
    <Fact>
    Public Sub AcompanhamentoCemPorCentoNaoExcluidoNoMesFechadoPelasChaves()
        api.Permitir("OBACCONT")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (13470, 'Empresa 13470')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (13470, 'AC135', 'Torre 13470')")
        api.Executar("INSERT INTO Contratos (Empresa_cont, Cod_cont, Obra_cont, DtInicio_cont, DtFim_cont, Situacao_cont, Status_cont) VALUES (13470, 13470, 'AC135', '2024-01-01', '2099-12-31', 0, 1)")
        api.Executar("INSERT INTO ItensContrato (Empresa_itens, Contrato_itens, Item_itens, Serv_itens, Qtde_itens, Preco_itens) VALUES (13470, 13470, 1, 'S135', 100, 50)")
        ' Both follow-ups have status 1 and share 100, one in each of two consecutive months.
        api.Executar("INSERT INTO AcompExecContrato (Empresa_aec, Contrato_aec, Cod_aec, Item_aec, Serv_aec, Sequencia_aec, CodItem_aec, Qtde_aec, Porc_aec, Status_aec, DtInicio_aec, DtFim_aec, DtCriacao_aec, Usuario_aec, CodGeral_aec) VALUES " &
            "(13470, 13470, 1, 1, 'S135', '', '', 50, 100, 1, '2024-03-01', '2024-03-02', '2024-03-02', 'ROSA', 1), (13470, 13470, 2, 1, 'S135', '', '', 50, 100, 1, '2024-04-01', '2024-04-02', '2024-04-02', 'ROSA', 2)")
        ' The Volta row exists only for the first follow-up's month.
        api.Executar("INSERT INTO Volta (Empresa_vo, Obra_vo, Mes_vo) VALUES (13470, 'AC135', '2024-03-01')")

        ' The delete is sent with keys alone, and no "acomp" object. The month sent matches each
        ' follow-up's own month.
        Dim excluir = Function(codigo As Integer, mes As String) JObject.Parse(api.Postar("AcompContratos/ExcluirAcompanhamento", "{""codigo_empresa"":13470,""contrato"":13470,""cod_aec"":" & codigo & "," &
            """status_acomp"":1,""codMed_medicao"":0,""serv_acomp"":""S135"",""codigo_obra"":""AC135"",""mes_pl"":""" & mes & """}"))

        Dim resposta = excluir(1, "2024-03-01")
        Assert.False(resposta.Value(Of Boolean)("AcompValido"))
        ' The message names the code and the month as month/year.
        Assert.Equal("Não é possível eliminar o acompanhamento 1, pois o Mês Pl. '03/2024' já foi fechado.", resposta.Value(Of String)("MensValidacao"))
        Assert.True(excluir(2, "2024-04-01").Value(Of Boolean)("AcompValido"))
        ' Only follow-up 1 remains: follow-up 2, in a month with no Volta row, was deleted.
        Assert.Equal("1", CStr(api.Executar("SELECT CAST(Cod_aec AS VARCHAR(5)) FROM AcompExecContrato WHERE Empresa_aec = 13470")))
    End Sub
End Class
