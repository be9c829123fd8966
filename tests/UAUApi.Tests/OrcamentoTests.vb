' Tests the budget routes against a live API and database through ApiFixture. Each test seeds its
' tables with raw SQL through Executar, under a company number of its own, so rows left by other
' tests don't match its queries. It then posts JSON to an Orcamento route, with Postar when only
' success matters or Cliente.PostAsync when the status code and message are checked, and reads the
' stored rows back with Executar. Tests that post to service, schedule and input routes call
' api.Permitir("OBORCOBR") before seeding. Nothing is cleaned up afterwards, so every seeded key
' must stay unique across the whole collection.
Imports Newtonsoft.Json

''' <summary>
''' The xUnit collection attribute groups this class with the other "Api" test classes, so their
''' tests don't run in parallel against the shared database. Each class gets its ApiFixture through
''' the constructor.
''' </summary>
<Collection("Api")>
Public Class OrcamentoTests
    ''' <summary>
    ''' The fixture used by every test to run SQL, post to routes and reach the HTTP client
    ''' directly.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A level and two items put in a budget service's structure: the level sums its items' quantity and value, and
    ''' the budget is marked to be calculated again; altering an item sums the level again, and deleting an item takes
    ''' it out of the level's sum.
    ''' </summary>
    <Fact>
    Public Sub EstruturaIncluidaSomaOsItensNoNivelEPedeORecalculo()
        ' The service's sheet line, item 01 of budget 1, is seeded first, so the structure rows
        ' posted below have a service to belong to. Company 6000 is also seeded by the next test,
        ' but every query here filters on work OR1.
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (6000, 'OR1', 1, 'SV1', '01', 10)")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('EST1', 'Bloco', 0)")
        ' The budget starts with Calculado_orc at 1, so reading 0 afterwards shows the structure
        ' insert marked it to be calculated again.
        api.Executar("INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc, Calculado_orc) VALUES (6000, 'OR1', 1, 'Torre', 1)")
        ' Builds one structure line for SV1/item 01. tipo 0 is a level and 1 an item, and the
        ' sequence is dotted ("1" is the level, "1.1" and "1.2" sit under it). Doubles are
        ' interpolated with the current culture, so the values used here are whole numbers.
        Dim estrutura = Function(sequencia As String, tipo As Integer, qtde As Double, valor As Double) _
            $"{{""empresa"":6000,""obra"":""OR1"",""numOrcamento"":1,""item"":""01"",""servico"":""SV1"",""sequencia"":""{sequencia}""," &
            $"""tipoEstrutura"":{tipo},""codigo"":""EST1"",""qtde"":{qtde},""valor"":{valor}}}"

        ' The level is sent with zero quantity and value, so whatever it holds afterwards was
        ' summed by the route. Here 3 + 2 gives quantity 5 and 10 + 5 gives value 15.
        api.Postar("Orcamento/InserirEstruturaServicoDeOrcamento",
                   $"{{""EstruturasDeServicoDeOrcamento"":[{estrutura("1", 0, 0, 0)},{estrutura("1.1", 1, 3, 10)},{estrutura("1.2", 1, 2, 5)}]}}")

        ' A function rather than a value, so each call reads the level row afresh. Casting to INT
        ' before VARCHAR drops the decimals, giving text such as "5 15".
        Dim nivel = Function() api.Executar("SELECT CAST(CAST(Qtde_eo AS INT) AS VARCHAR) + ' ' + CAST(CAST(Valor_eo AS INT) AS VARCHAR) FROM EstruturaOrca WHERE Obra_eo = 'OR1' AND Sequencia_eo = '1'")
        Assert.Equal("5 15", CStr(nivel()))
        Assert.Equal(0, CInt(api.Executar("SELECT Calculado_orc FROM Orcamento WHERE Obra_orc = 'OR1'")))

        ' Only 1.1 is altered, to 4 and 12, and the level is summed again with 1.2's unchanged 2
        ' and 5: 4 + 2 = 6 and 12 + 5 = 17.
        api.Postar("Orcamento/AtualizarEstruturaServicoDeOrcamento", $"{{""EstruturasDeServicoDeOrcamento"":[{estrutura("1.1", 1, 4, 12)}]}}")
        Assert.Equal("6 17", CStr(nivel()))

        ' The delete body carries only the key and the sequence; no quantity or value is needed to
        ' remove a line.
        api.Postar("Orcamento/ExcluirEstruturaServicoDeOrcamento", "{""EstruturasDeServicoDeOrcamento"":[{""empresa"":6000,""obra"":""OR1"",""numOrcamento"":1," &
            """item"":""01"",""servico"":""SV1"",""sequencia"":""1.2""}]}")
        ' A count of zero shows the row was removed, not just zeroed. The level then holds only
        ' 1.1's 4 and 12.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM EstruturaOrca WHERE Obra_eo = 'OR1' AND Sequencia_eo = '1.2'")))
        Assert.Equal("4 12", CStr(nivel()))
    End Sub

    ''' <summary>
    ''' A service put in a budget: its sheet line takes the composition's description and unit with the quantity
    ''' given, and the composition's input goes into the budget with its coefficient, price and unit. Then another input
    ''' put into the budget's composition is added to it; the first gets the price it is altered to, and deleting that one
    ''' takes it out of the budget's composition.
    ''' </summary>
    <Fact>
    Public Sub ServicoInseridoNoOrcamentoLevaAComposicaoEOsInsumos()
        ' Called before any seeding. The same permission is used by every service, schedule and
        ' input test below.
        api.Permitir("OBORCOBR")
        ' The seed order follows the references: company, work and budget, then the composition,
        ' both inputs with their default units, and last the composition-to-input link. Only I6000
        ' is linked (coefficient 25). I11063 is left out so it can be added later through the
        ' route.
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (6000, 'Seis')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (6000, 'O6000', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (6000, 'O6000', 6000, 'Torre')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C6000', 'Alvenaria', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I6000', 'Tijolo', 'un', 0.5, 3, 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I11063', 'Argamassa', 'kg', 0.3, 3, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I6000', 'un', 1), ('I11063', 'kg', 1)",
            "INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Tins_cins) VALUES ('C6000', 'I6000', 25, 0)"}
            api.Executar(comando)
        Next

        ' The service route takes a list wrapped in ServicosOrcamento, serialized from anonymous
        ' objects; the property names become the JSON keys the route reads.
        api.Postar("Orcamento/InserirServicoOrcamento", JsonConvert.SerializeObject(New With {.ServicosOrcamento = {New With {
            .empresa = 6000, .obra = "O6000", .numOrcamento = 6000, .item = "01", .servico = "C6000", .quantidade = 10, .usuario = "API"}}}))
        ' The description 'Alvenaria' and unit 'm2' come from Composicoes, and the quantity 10
        ' from the request. The cast to INT turns the stored quantity into "10".
        Assert.Equal("Alvenaria m2 10", api.Executar("SELECT Descr_pla + ' ' + Unid_pla + ' ' + CAST(CAST(Qdade_pla AS INT) AS VARCHAR) FROM Planilha WHERE Empresa_pla = 6000 AND Item_pla = '01' AND Serv_pla = 'C6000'"))
        ' The join proves the input went both into the composition rows (CInsOrca) and into the
        ' budget's own input list (InsumoOrca), under the same company, work, budget and code,
        ' with the unit 'un' from UnidInsumoGeral.
        Assert.Equal("I6000 un", api.Executar("SELECT Ins_cio + ' ' + CodUn_InsO FROM CInsOrca INNER JOIN InsumoOrca ON Empresa_InsO = Empresa_cio AND Obra_InsO = Obra_cio AND CodOrc_InsO = NumOrca_cio AND CodIns_InsO = Ins_cio WHERE Empresa_cio = 6000 AND Comp_cio = 'C6000'"))
        ' 25 (coefficient from CompInsGeral) × 0.5 (price from InsumosGeral) = 12.5. The D suffix
        ' makes the expected value a Decimal, so the comparison is exact.
        Assert.Equal(12.5D, CDec(api.Executar("SELECT Coef_cio * Preco_cio FROM CInsOrca WHERE Empresa_cio = 6000 AND Comp_cio = 'C6000'")))
        ' Builds the body for the input routes. These routes read the budget as "orcamento" while
        ' the service and structure routes read "numOrcamento", so the two body shapes can't be
        ' swapped.
        Dim insumo = Function(codigo As String, preco As Double) New With {.empresa = 6000, .obra = "O6000", .orcamento = 6000, .composicao = "C6000",
            .insumo = codigo, .usuario = "API", .quantidade = 25, .preco = preco, .tipoInsumo = 0, .encargo = 0}

        ' The insert route takes a list wrapped in InsumosOrcamento, the same shape as the service
        ' route.
        api.Postar("Orcamento/InserirInsumoOrcamento", JsonConvert.SerializeObject(New With {.InsumosOrcamento = {insumo("I11063", 0.3)}}))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM CInsOrca WHERE Empresa_cio = 6000 AND Comp_cio = 'C6000' AND Ins_cio = 'I11063'")))

        ' The alter and delete routes take one bare input object, not a wrapped list; here I6000's
        ' price goes from 0.5 to 0.8.
        api.Postar("Orcamento/AlterarInsumoOrcamento", JsonConvert.SerializeObject(insumo("I6000", 0.8)))
        Assert.Equal(0.8D, CDec(api.Executar("SELECT Preco_cio FROM CInsOrca WHERE Empresa_cio = 6000 AND Comp_cio = 'C6000' AND Ins_cio = 'I6000'")))

        api.Postar("Orcamento/ExcluirInsumoOrcamento", JsonConvert.SerializeObject(insumo("I6000", 0.8)))
        ' MAX over the one remaining row gives its code, and the count below shows nothing else is
        ' left in the composition.
        Assert.Equal("I11063", api.Executar("SELECT MAX(Ins_cio) FROM CInsOrca WHERE Empresa_cio = 6000 AND Comp_cio = 'C6000'"))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM CInsOrca WHERE Empresa_cio = 6000 AND Comp_cio = 'C6000'")))

        ' A composition whose code holds an apostrophe goes in with its input as the others do.
        For Each comando In {
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C''82000', 'Reboco', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I82000', 'Cal', 'kg', 0.4, 3, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I82000', 'kg', 1)",
            "INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Tins_cins) VALUES ('C''82000', 'I82000', 2, 0)"}
            ' The doubled apostrophe is SQL escaping, so the stored composition code is C'82000,
            ' the same code the JSON below sends with one apostrophe.
            api.Executar(comando)
        Next
        ' Item 02 is used because item 01 of this budget already holds C6000.
        api.Postar("Orcamento/InserirServicoOrcamento", JsonConvert.SerializeObject(New With {.ServicosOrcamento = {New With {
            .empresa = 6000, .obra = "O6000", .numOrcamento = 6000, .item = "02", .servico = "C'82000", .quantidade = 4, .usuario = "API"}}}))
        ' Finding I82000 under the apostrophe code shows the route carried the quote through its
        ' own SQL, both when reading the composition and when writing its input.
        Assert.Equal("I82000", api.Executar("SELECT Ins_cio FROM CInsOrca WHERE Empresa_cio = 6000 AND Comp_cio = 'C''82000'"))
    End Sub

    ''' <summary>
    ''' A month of a budget service's schedule is put in with its quantity, altered to another and then deleted.
    ''' </summary>
    <Fact>
    Public Sub CronogramaDoServicoIncluidoAlteradoEExcluido()
        ' The permission is set again because each test seeds its own state.
        api.Permitir("OBORCOBR")
        ' Only the sheet line is needed for the schedule routes: service S1106, item 01, quantity
        ' 100, so 40 and 60 both fit.
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (11060, 'Onze mil')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (11060, 'O1106', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (11060, 'O1106', 1, 'Torre')",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla, Unid_pla) VALUES (11060, 'O1106', 1, 'S1106', '01', 100, 'Alvenaria', 'm2')"}
            api.Executar(comando)
        Next
        ' Builds the schedule body for March 2024. The same body shape serves insert, alter and
        ' delete, with only the quantity changing.
        Dim cronograma = Function(quantidade As Integer) "{""usuario"":""API"",""empresa"":11060,""obra"":""O1106"",""numOrcamento"":1,""item"":""01"",""servico"":""S1106""," &
            """periodo"":""2024-03-01"",""quantidade"":" & quantidade & "}"
        ' Sums every schedule row of the company, so a second row made by the alter would show as
        ' 100 rather than 60.
        Dim gravada = Function() api.Executar("SELECT CAST(SUM(Qtde_plm) AS INT) FROM PlanilhaCronograma WHERE Empresa_plm = 11060")

        api.Postar("Orcamento/InserirPlanilhaCronograma", cronograma(40))
        Assert.Equal(40, CInt(gravada()))
        ' Reading 60, not 100, shows the alter replaced the month's quantity instead of adding a
        ' row.
        api.Postar("Orcamento/AlterarPlanilhaCronograma", cronograma(60))
        Assert.Equal(60, CInt(gravada()))
        ' The delete is sent with the quantity too; only the key and the period select the row.
        api.Postar("Orcamento/ExcluirPlanilhaCronograma", cronograma(60))
        ' A count is used because the SUM above would give NULL, not 0, once no row is left.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM PlanilhaCronograma WHERE Empresa_plm = 11060")))
    End Sub

    ''' <summary>Altering a service's schedule for a period takes out the structures' schedule of that period.</summary>
    <Fact>
    Public Sub CronogramaAlteradoTiraOCronogramaDasEstruturasDoPeriodo()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (11530, 'Onze mil')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (11530, 'O1153', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (11530, 'O1153', 1, 'Torre')",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla, Unid_pla) VALUES (11530, 'O1153', 1, 'S1153', '01', 100, 'Alvenaria', 'm2')"}
            api.Executar(comando)
        Next
        Dim cronograma = Function(quantidade As Integer) "{""usuario"":""API"",""empresa"":11530,""obra"":""O1153"",""numOrcamento"":1,""item"":""01"",""servico"":""S1153""," &
            """periodo"":""2024-03-01"",""quantidade"":" & quantidade & "}"
        api.Postar("Orcamento/InserirPlanilhaCronograma", cronograma(40))
        ' The structure's schedule row is written straight into the table for the same period,
        ' since this test is about what the service's alter does to it.
        api.Executar("INSERT INTO EstruturaOrcaCronograma (Empresa_eoc, Obra_eoc, NumOrca_eoc, Serv_eoc, Item_eoc, Periodo_eoc, Sequencia_eoc, Qtde_eoc) VALUES (11530, 'O1153', 1, 'S1153', '01', '2024-03-01', '1', 40)")

        ' The service's schedule for March is altered from 40 to 30 through the route.
        api.Postar("Orcamento/AlterarPlanilhaCronograma", cronograma(30))

        ' The service row now holds the new 30.
        Assert.Equal(30, CInt(api.Executar("SELECT SUM(Qtde_plm) FROM PlanilhaCronograma WHERE Empresa_plm = 11530")))
        ' No structure schedule rows remain, so the alter removed the structures' rows for that
        ' period instead of keeping their 40 against a service of 30.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM EstruturaOrcaCronograma WHERE Empresa_eoc = 11530")))
    End Sub

    ''' <summary>
    ''' A service of an approved budget is not deleted, nor one the budget doesn't hold: each answer says why and the
    ''' sheet line stays.
    ''' </summary>
    <Fact>
    Public Sub ServicoNaoExcluidoDeOrcamentoAprovadoNemAusente()
        ' Two budgets with the same work and number under different companies. 16001 is approved
        ' through OrcamentoAprov and 16002 isn't, and both hold S1600 in item 01.
        For Each comando In {
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (16001, 'O1600', 1, 'Torre')",
            "INSERT INTO OrcamentoAprov (Empresa_OrcAp, Obra_OrcAp, CodOrc_OrcAp) VALUES (16001, 'O1600', 1)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (16002, 'O1600', 1, 'Torre')",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (16001, 'O1600', 1, 'S1600', '01', 10), (16002, 'O1600', 1, 'S1600', '01', 10)"}
            api.Executar(comando)
        Next
        ' Posts a service delete and asserts the 400 inside the function, so each call below only
        ' inspects the message.
        Dim excluir = Function(empresa As Integer, servico As String)
                          Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/ExcluirServicoOrcamento", New StringContent(
                              $"{{""empresa"":{empresa},""obra"":""O1600"",""numOrcamento"":1,""item"":""01"",""servico"":""{servico}""}}", Text.Encoding.UTF8, "application/json")).Result
                          Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
                          Return resposta.Content.ReadAsStringAsync().Result
                      End Function

        ' The approved budget is refused even though the service exists in it.
        Assert.Contains("aprovado", excluir(16001, "S1600"))
        ' The unapproved budget is asked for S1699, which it doesn't hold, so the refusal comes
        ' from the missing service.
        Assert.Contains("Serviço não existente", excluir(16002, "S1699"))
        ' Both S1600 lines remain, so neither refusal removed anything.
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Planilha WHERE Empresa_pla IN (16001, 16002) AND Serv_pla = 'S1600'")))
    End Sub

    ''' <summary>
    ''' The services of a budget (its item lines left out) each with the quantity followed up so far, summed over its
    ''' follow-up entries.
    ''' </summary>
    <Fact>
    Public Sub ServicosDoOrcamentoComAQuantidadeAcompanhada()
        ' The '-1' service is the item line of item 01, with zero quantity. S1603 and S1604 are
        ' services under it.
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (16003, 'O1603', 1, '-1', '01', 0), (16003, 'O1603', 1, 'S1603', '01.01', 10), (16003, 'O1603', 1, 'S1604', '01.02', 4)")
        ' S1603 has two follow-up entries, 3 and 2; S1604 has none.
        api.Executar("INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Num_pas, Qtde_pas) VALUES (16003, 'O1603', 1, 'S1603', '01.01', 1, 3), (16003, 'O1603', 1, 'S1603', '01.01', 2, 2)")

        ' The first element of the answer is skipped, and the rows compared start at the second.
        ' tipoItem 1 is the filter under which the item line is left out.
        Dim linhas = Linq.JArray.Parse(api.Postar("Orcamento/ConsultarServicoOrcamentoPorOrcamento", "{""empresa"":16003,""obra"":""O1603"",""numOrcamento"":1,""tipoItem"":1}")).Skip(1)
        ' S1603's follow-ups give 3 + 2 = 5. S1604 has none and still comes with 0, so a service
        ' with no follow-up isn't dropped and its sum isn't null.
        Assert.Equal({"S1603 5", "S1604 0"}, linhas.Select(Function(l) $"{l("Serv_pla")} {CInt(l("QtdeAcomp"))}"))
    End Sub

    ''' <summary>
    ''' The structure lines of one budget service, in sequence, each with the quantity followed up on that line; another
    ''' service's lines are left out.
    ''' </summary>
    <Fact>
    Public Sub EstruturaDoServicoComAQuantidadeAcompanhadaPorLinha()
        ' The lines are inserted with 1.1 before 1, so the answer's order has to come from the
        ' route's own sorting. S1606 on item 02 is another service and must be left out.
        api.Executar("INSERT INTO EstruturaOrca (Empresa_eo, Obra_eo, NumOrca_eo, Item_eo, Serv_eo, Sequencia_eo, Qtde_eo) VALUES " &
                     "(16004, 'O1604', 1, '01', 'S1605', '1.1', 3), (16004, 'O1604', 1, '01', 'S1605', '1', 5), (16004, 'O1604', 1, '02', 'S1606', '1', 1)")
        ' Only sequence 1.1 has a follow-up, of 2.
        api.Executar("INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Num_pas, Qtde_pas, Sequencia_pas) VALUES (16004, 'O1604', 1, 'S1605', '01', 1, 2, '1.1')")

        Dim linhas = Linq.JArray.Parse(api.Postar("Orcamento/ConsultarEstruturaOrcaPorServico", "{""empresa"":16004,""obra"":""O1604"",""numOrcamento"":1,""item"":""01"",""servico"":""S1605""}")).Skip(1)
        Assert.Equal({"1 0", "1.1 2"}, linhas.Select(Function(l) $"{l("Sequencia_eo")} {CInt(l("QtdeAcomp"))}"))
    End Sub

    ''' <summary>
    ''' The budget services not yet integrated that carry an external integration code; integrated ones, ones with no code
    ''' and item lines are left out.
    ''' </summary>
    <Fact>
    Public Sub ServicosOrcadosDesintegradosComCodigoExterno()
        ' Four lines, one per rule: S1 not integrated and with a code (kept), S2 already
        ' integrated, S3 with no code (NULL), and the '-1' item line, which has a code but is
        ' still an item line.
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, CivilPes_pla, Integrado_pla, CodExternoInteg_pla) VALUES " &
                     "(16005, 'O1605', 1, 'S1', '01.01', 1, 0, 0, 'X16001'), (16005, 'O1605', 1, 'S2', '01.02', 1, 0, 1, 'X16002'), " &
                     "(16005, 'O1605', 1, 'S3', '01.03', 1, 0, 0, NULL), (16005, 'O1605', 1, '-1', '01', 0, 0, 0, 'X16004')")

        Dim linhas = Linq.JArray.Parse(api.Postar("Orcamento/ConsultarServicoOrcadoDesintegrado", "{""empresa"":16005,""obra"":""O1605"",""numOrcamento"":1}"))
        Assert.Equal({"S1"}, linhas.Select(Function(l) CStr(l("Serv_pla"))))
    End Sub

    ''' <summary>
    ''' The budget export gives each service (item lines left out) once per structure with the structure's quantity and name,
    ''' or once with its own quantity; the paged export gives a page of those rows and the number of pages.
    ''' </summary>
    <Fact>
    Public Sub ExportacaoDoOrcamentoPorEstruturaEPaginada()
        ' The '-1' item line has no structure and must not appear. S1 has quantity 7 and S2
        ' quantity 10.
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla) VALUES " &
                     "(22800, 'O2280', 1, '-1', '01', 0, 'Torre'), (22800, 'O2280', 1, 'S1', '01.01', 7, 'Alvenaria'), (22800, 'O2280', 1, 'S2', '01.02', 10, 'Pintura')")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E22800', 'Pavimento 22800', 0)")
        ' S1 gets two structure lines, 3 and 4, both naming E22800, so its own 7 gives way to
        ' them. S2 has no structure line.
        api.Executar("INSERT INTO EstruturaOrca (Empresa_eo, Obra_eo, NumOrca_eo, Item_eo, Serv_eo, Sequencia_eo, Qtde_eo, CodItem_eo, Tipo_eo) VALUES " &
                     "(22800, 'O2280', 1, '01.01', 'S1', '1', 3, 'E22800', 1), (22800, 'O2280', 1, '01.01', 'S1', '2', 4, 'E22800', 1)")
        ' Formats an export row. A field the row lacks prints as empty, so S2's row becomes "S2
        ' 10 ", with a double space where the sequence would be and a trailing space for the
        ' missing structure.
        Dim linha = Function(l As Linq.JToken) $"{l("CodigoServico")} {l("Sequencia")} {CInt(l("Quantidade"))} {l("Estrutura")}"

        ' S1 appears once per structure line, with the structure's quantity and name. S2, having
        ' none, appears once with its own 10.
        Assert.Equal({"S1 1 3 Pavimento 22800", "S1 2 4 Pavimento 22800", "S2  10 "},
                     Linq.JArray.Parse(api.Postar("Orcamento/ExportarOrcamentoEstrutura", "{""empresa"":22800,""obra"":""O2280"",""orcamento"":1}")).Select(linha))
        ' Three rows at 2 per page make 2 pages, and page 2 holds only the third row, S2's.
        Dim pagina = Linq.JObject.Parse(api.Postar("Orcamento/ExportarOrcamentoEstruturaPaginada", "{""empresa"":22800,""obra"":""O2280"",""orcamento"":1,""Page"":2,""PageSize"":2}"))
        ' Page and TotalPage are both 2, and the list holds S2's single row.
        Assert.Equal("2 2 S2  10 ", $"{pagina("Page")} {pagina("TotalPage")} " & String.Join(",", pagina("Lista").Select(linha)))
    End Sub

    ''' <summary>
    ''' One line of a budget by its key: the service's sheet line (or by its external code, the other fields aside), its schedule in a period, a
    ''' structure line by sequence, and the inputs of one of the budget's compositions.
    ''' </summary>
    <Fact>
    Public Sub LinhasDoOrcamentoPelaChave()
        ' S1 has an external code and S2 none. S1 has two schedule months and two structure lines,
        ' and composition S1 has two inputs while S2 has one, so each query below has to choose
        ' one row or set by its key.
        For Each comando In {
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla, CodExternoInteg_pla) VALUES (22810, 'O2281', 1, 'S1', '01', 7, 'Alvenaria', 'X22810'), (22810, 'O2281', 1, 'S2', '02', 9, 'Pintura', NULL)",
            "INSERT INTO PlanilhaCronograma (Empresa_plm, Obra_plm, NumOrca_plm, Serv_plm, Item_plm, Periodo_plm, Qtde_plm) VALUES (22810, 'O2281', 1, 'S1', '01', '2024-03-01', 2), (22810, 'O2281', 1, 'S1', '01', '2024-04-01', 5)",
            "INSERT INTO EstruturaOrca (Empresa_eo, Obra_eo, NumOrca_eo, Item_eo, Serv_eo, Sequencia_eo, Qtde_eo) VALUES (22810, 'O2281', 1, '01', 'S1', '1', 3), (22810, 'O2281', 1, '01', 'S1', '1.1', 1)",
            "INSERT INTO CInsOrca (Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio) VALUES (22810, 'O2281', 1, 'S1', 'I1', 2), (22810, 'O2281', 1, 'S1', 'I2', 3), (22810, 'O2281', 1, 'S2', 'I3', 4)"}
            api.Executar(comando)
        Next
        ' The key is left without its closing brace, so each call below appends its own fields and
        ' the "}".
        Dim chave = "{""empresa"":22810,""obra"":""O2281"",""numOrcamento"":1,""item"":""01"",""servico"":""S1"""
        ' Posts to a route, skips the answer's first element, and joins the chosen column of the
        ' remaining rows with commas.
        Dim coluna = Function(rota As String, json As String, nome As String) String.Join(",", Linq.JArray.Parse(api.Postar("Orcamento/" & rota, json)).Skip(1).Select(Function(l) CStr(l(nome))))

        ' The plain key returns S1's sheet line, quantity 7.
        Assert.Equal("7", coluna("ConsultarServicoOrcamentoPorChave", chave & "}", "Qdade_pla"))
        ' The key is changed to S2, but the external code is S1's, and the answer is S1's
        ' description. The external code wins over the service given in the key.
        Assert.Equal("Alvenaria", coluna("ConsultarServicoOrcamentoPorChave", chave.Replace("S1", "S2") & ",""codExternoIntegracao"":""X22810""}", "Descr_pla"))
        ' Of S1's two months, only April's 5 is returned, not March's 2.
        Assert.Equal("5", coluna("ConsultarPlanilhaCronogramaPorChave", chave & ",""periodo"":""2024-04-01""}", "Qtde_plm"))
        ' Sequence 1.1 picks its own quantity, 1, and not the level's 3.
        Assert.Equal("1", coluna("ConsultarEstruturaOrcaPorChave", chave & ",""sequencia"":""1.1""}", "Qtde_eo"))
        ' Only composition S1's inputs come back, I1 then I2. S2's I3 is left out.
        Assert.Equal("I1,I2", coluna("ConsultarInsumosPorChave", "{""empresa"":22810,""obra"":""O2281"",""orcamento"":1,""composicao"":""S1""}", "Ins_cio"))
    End Sub

    ''' <summary>
    ''' A budget service altered by the signed-in user gets the new quantity; the service's structures, with no follow-up on
    ''' them, are dropped with the old quantity.
    ''' </summary>
    <Fact>
    Public Sub ServicoDoOrcamentoAlteradoGuardaAQuantidadeESoltaAsEstruturas()
        ' The work is seeded because the alter route looks it up, and its Status_obr is 0.
        api.Permitir("OBORCOBR")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (22820, 'O2282', 'Torre', 0)")
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (22820, 'O2282', 1, 'S1', '01', 7)")
        ' A structure line holding the service's whole old quantity, 7, with no follow-up on it.
        api.Executar("INSERT INTO EstruturaOrca (Empresa_eo, Obra_eo, NumOrca_eo, Item_eo, Serv_eo, Sequencia_eo, Qtde_eo) VALUES (22820, 'O2282', 1, '01', 'S1', '1', 7)")

        ' The alter is posted with the user "API" and the new quantity 9.
        api.Postar("Orcamento/AlterarServicoOrcamento", "{""empresa"":22820,""obra"":""O2282"",""numOrcamento"":1,""item"":""01"",""servico"":""S1"",""usuario"":""API"",""quantidade"":9}")

        ' The service now holds 9.
        Assert.Equal(9, CInt(api.Executar("SELECT Qdade_pla FROM Planilha WHERE Empresa_pla = 22820")))
        ' The structure line is gone, so it isn't left counting the old 7 against the new 9.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM EstruturaOrca WHERE Empresa_eo = 22820")))
    End Sub

    ''' <summary>
    ''' Services put in a budget in one request are all refused when one of them is: an item already in the budget (matched
    ''' ignoring case) and a composition that is not registered each say why, and the valid service of the request is not kept.
    ''' </summary>
    <Fact>
    Public Sub ServicosDoPedidoRecusadosJuntosPorItemRepetidoOuComposicaoInexistente()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (28100, 'Orcamento 28100')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (28100, 'O2810', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (28100, 'O2810', 1, 'Torre')",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (28100, 'O2810', 1, '-1', '1.A', 0)",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C28100', 'Reboco', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I28100', 'Areia', 'm3', 2, 3, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I28100', 'm3', 1)",
            "INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Tins_cins) VALUES ('C28100', 'I28100', 3, 0)"}
            api.Executar(comando)
        Next
        ' Builds a service with quantity 5. Only the item and the composition change between the
        ' three services.
        Dim servico = Function(item As String, codigo As String) New With {.empresa = 28100, .obra = "O2810", .numOrcamento = 1, .item = item, .servico = codigo, .quantidade = 5, .usuario = "API"}

        ' Three services: item 02 with C28100 is valid, '1.a' repeats the existing item in other
        ' letters, and C28199 isn't registered.
        Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/InserirServicoOrcamento", New StringContent(JsonConvert.SerializeObject(New With {
            .ServicosOrcamento = {servico("02", "C28100"), servico("1.a", "C28100"), servico("03", "C28199")}}), Text.Encoding.UTF8, "application/json")).Result

        Dim texto = resposta.Content.ReadAsStringAsync().Result
        Assert.True(resposta.StatusCode = Net.HttpStatusCode.BadRequest, texto)
        ' The message quotes the item as the budget stores it, '1.A', and not as it was sent.
        Assert.Contains("A itemização 1.A informada já existe no orçamento", texto)
        ' The second reason appears in the same answer, so every service is checked before the
        ' request is refused.
        Assert.Contains("A composição C28199 não foi encontrada pelo código de serviço informado.", texto)
        ' Not even the valid item 02 is kept: one refusal refuses the whole request.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM Planilha WHERE Empresa_pla = 28100 AND Serv_pla = 'C28100'")))
    End Sub

    ''' <summary>
    ''' A budget service's schedule is refused past the service's quantity (summed over its other months), in a closed month,
    ''' and, altered, for a month it has no distribution in: each answer says why and only the first month stays.
    ''' </summary>
    <Fact>
    Public Sub CronogramaRecusadoAlemDaQuantidadeEmMesFechadoOuSemDistribuicao()
        ' The service has quantity 10, and the Volta row closes March 2024 for the work.
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (28700, 'Cronograma 28700')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (28700, 'O2870', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (28700, 'O2870', 1, 'Torre')",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla, Unid_pla) VALUES (28700, 'O2870', 1, 'S2870', '01', 10, 'Alvenaria', 'm2')",
            "INSERT INTO Volta (Empresa_vo, Obra_vo, Mes_vo) VALUES (28700, 'O2870', '2024-03-01')"}
            api.Executar(comando)
        Next
        ' Posts to a schedule route and returns the status code followed by the body, so a success
        ' and a refusal can both be checked as text.
        Dim cronograma = Function(rota As String, periodo As String, quantidade As Integer)
                             Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/" & rota, New StringContent("{""usuario"":""API"",""empresa"":28700,""obra"":""O2870"",""numOrcamento"":1,""item"":""01""," &
                                 $"""servico"":""S2870"",""periodo"":""{periodo}"",""quantidade"":{quantidade}}}", Text.Encoding.UTF8, "application/json")).Result
                             Return $"{CInt(resposta.StatusCode)} {resposta.Content.ReadAsStringAsync().Result}"
                         End Function

        ' January takes 6 of the 10.
        Assert.StartsWith("200", cronograma("InserirPlanilhaCronograma", "2024-01-01", 6))
        ' February's 5 would make 6 + 5 = 11, more than 10. The message shows the would-be total,
        ' 11.
        Assert.Contains("A quantidade distribuída no cronograma (11) ficará maior que a quantidade do serviço S2870 no item 01", cronograma("InserirPlanilhaCronograma", "2024-02-01", 5))
        ' March is refused only because it is closed. The 1 would fit in the 4 left, and the
        ' message writes the month as 03/2024.
        Assert.Contains("O mês: 03/2024 foi fechado.", cronograma("InserirPlanilhaCronograma", "2024-03-01", 1))
        ' The alter is for April, which has no schedule row, so it is refused instead of creating
        ' one.
        Assert.Contains("o orçamento ainda não possui distribuição no cronograma para o período informado", cronograma("AlterarPlanilhaCronograma", "2024-04-01", 1))
        ' Only January's row remains, with its 6.
        Assert.Equal("1 6", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR(3)) + ' ' + CAST(CAST(SUM(Qtde_plm) AS INT) AS VARCHAR(10)) FROM PlanilhaCronograma WHERE Empresa_plm = 28700")))
    End Sub

    ''' <summary>
    ''' Inputs put in a budget's composition in one request are refused together when one is already in it or is made a
    ''' charge (encargo) while not labour or transport; altering an input the composition lacks, or one of an approved budget,
    ''' is refused too: each answer says why and the composition keeps its one input.
    ''' </summary>
    <Fact>
    Public Sub InsumosDaComposicaoRecusadosRepetidoEncargoDeMaterialAusenteOuOrcamentoAprovado()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (28800, 'Insumos 28800')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (28800, 'O2880', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (28800, 'O2880', 1, 'Torre'), (28800, 'O2880', 2, 'Aprovado')",
            "INSERT INTO OrcamentoAprov (Empresa_OrcAp, Obra_OrcAp, CodOrc_OrcAp) VALUES (28800, 'O2880', 2)",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C28800', 'Alvenaria', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I28800', 'Tijolo', 'un', 0.5, 3, 0, 0), ('I28801', 'Areia', 'm3', 2, 3, 0, 0), ('I28802', 'Cal', 'kg', 1, 3, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I28800', 'un', 1), ('I28801', 'm3', 1), ('I28802', 'kg', 1)",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (28800, 'O2880', 1, 'C28800', '01', 10), (28800, 'O2880', 2, 'C28800', '01', 10)",
            "INSERT INTO CInsOrca (Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio, Preco_cio, Tipo_cio, Encargo_cio) VALUES (28800, 'O2880', 1, 'C28800', 'I28800', 25, 0.5, 3, 0), (28800, 'O2880', 2, 'C28800', 'I28800', 25, 0.5, 3, 0)"}
            api.Executar(comando)
        Next
        ' Every input is sent as tipoInsumo 3, and the registered inputs are Tipo_ins 3 too. Only
        ' the budget, the code and the encargo flag change.
        Dim insumo = Function(orcamento As Integer, codigo As String, encargo As Integer) New With {.empresa = 28800, .obra = "O2880", .orcamento = orcamento, .composicao = "C28800",
            .insumo = codigo, .usuario = "API", .quantidade = 3, .tipoInsumo = 3, .encargo = encargo}
        ' Posts to an input route, asserts a 400 and returns the message.
        Dim enviar = Function(rota As String, corpo As Object)
                         Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/" & rota, New StringContent(JsonConvert.SerializeObject(corpo), Text.Encoding.UTF8, "application/json")).Result
                         Dim texto = resposta.Content.ReadAsStringAsync().Result
                         Assert.True(resposta.StatusCode = Net.HttpStatusCode.BadRequest, texto)
                         Return texto
                     End Function

        ' The request sends I28800, already in budget 1's composition, and I28801 marked as
        ' encargo. Both reasons come back in one answer.
        Dim inserir = enviar("InserirInsumoOrcamento", New With {.InsumosOrcamento = {insumo(1, "I28800", 0), insumo(1, "I28801", 1)}})
        Assert.Contains("O insumo I28800 já existe na composição C28800 do orçamento 1.", inserir)
        Assert.Contains("O insumo I28801 somente poderá ser definido como encargo se ele for do tipo Mão de Obra ou Transporte.", inserir)
        ' I28802 is registered but not in this composition, so altering it is refused instead of
        ' adding it.
        Assert.Contains("O insumo I28802 não existe na composição C28800 do orçamento 1.", enviar("AlterarInsumoOrcamento", insumo(1, "I28802", 0)))
        ' I28800 is in budget 2's composition, but budget 2 is approved, so the alter is refused.
        Assert.Contains("Alteração inválida. O orçamento: 2 está aprovado.", enviar("AlterarInsumoOrcamento", insumo(2, "I28800", 0)))
        ' Budget 1 keeps only its seeded I28800, so I28801 wasn't added either.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM CInsOrca WHERE Empresa_cio = 28800 AND NumOrca_cio = 1")))
    End Sub

    ''' <summary>
    ''' A labour input put in a budget's composition as a charge (encargo), with no price given, is added as a charge.
    ''' </summary>
    <Fact>
    Public Sub InsumoDeMaoDeObraIncluidoComoEncargoSemPreco()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (30400, 'Encargo 30400')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (30400, 'O3040', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (30400, 'O3040', 1, 'Torre')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C30400', 'Alvenaria', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I30400', 'Pedreiro', 'h', 20, 1, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I30400', 'h', 1)",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (30400, 'O3040', 1, 'C30400', '01', 10)"}
            api.Executar(comando)
        Next

        ' The body has no preco, and encargo is 1 with tipoInsumo 1.
        api.Postar("Orcamento/InserirInsumoOrcamento", JsonConvert.SerializeObject(New With {.InsumosOrcamento = {New With {.empresa = 30400, .obra = "O3040", .orcamento = 1,
            .composicao = "C30400", .insumo = "I30400", .usuario = "API", .quantidade = 2, .tipoInsumo = 1, .encargo = 1}}}))
        ' The row is stored with Encargo_cio 1.
        Assert.Equal(1, CInt(api.Executar("SELECT Encargo_cio FROM CInsOrca WHERE Empresa_cio = 30400 AND Comp_cio = 'C30400' AND Ins_cio = 'I30400'")))
    End Sub

    ''' <summary>A service whose composition has no inputs is put in the budget alone.</summary>
    <Fact>
    Public Sub ServicoDeComposicaoSemInsumosIncluido()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (30401, 'Servico 30401')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (30401, 'O3041', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (30401, 'O3041', 1, 'Torre')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C30401', 'Limpeza', 'm2', 1, 'D', 0, 0)"}
            api.Executar(comando)
        Next

        ' The service is posted with quantity 10, the same body shape as in the tests above.
        api.Postar("Orcamento/InserirServicoOrcamento", JsonConvert.SerializeObject(New With {.ServicosOrcamento = {New With {
            .empresa = 30401, .obra = "O3041", .numOrcamento = 1, .item = "01", .servico = "C30401", .quantidade = 10, .usuario = "API"}}}))
        ' The sheet line is still written.
        Assert.Equal("C30401", api.Executar("SELECT Serv_pla FROM Planilha WHERE Empresa_pla = 30401"))
        ' No composition rows are written, and the insert still succeeds.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CInsOrca WHERE Empresa_cio = 30401")))
    End Sub

    ''' <summary>
    ''' Deleting a sequence of a budget service's structure deletes it with the levels under it, not a sibling whose number begins
    ''' with the same digits (10 beside 1), and takes that service's structure schedule with it while another service of the same
    ''' item keeps its own; a sequence the service's follow-up counts on is not deleted, nor the level above it that would take it
    ''' along, and the answer says why.
    ''' </summary>
    <Fact>
    Public Sub EstruturaExcluidaSemAIrmaDeMesmoInicioEComAcompanhamentoRecusada()
        ' Two services on the same item 01, S3105 and S21261, so deleting one's structure has to
        ' keep the other's schedule.
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (31050, 'O3105', 1, 'S3105', '01', 10), (31050, 'O3105', 1, 'S21261', '01', 10)")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E31050', 'Bloco', 0)")
        api.Executar("INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc, Calculado_orc) VALUES (31050, 'O3105', 1, 'Torre', 1)")
        ' A follow-up on S3105's sequence 2.1, the line whose deletion must be refused.
        api.Executar("INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Sequencia_pas, Periodo_pas, Num_pas, Qtde_pas) VALUES (31050, 'O3105', 1, 'S3105', '01', '2.1', '2024-03-01', 1, 1)")
        Dim chave = """empresa"":31050,""obra"":""O3105"",""numOrcamento"":1,""item"":""01"",""servico"":""S3105"""
        ' Builds five lines from tuples (sequence, tipo). The tipo is also sent as quantity and
        ' value, so levels carry 0 and items 1. The set has 1 with 1.1 under it, 10 beside 1, and
        ' 2 with 2.1 under it.
        Dim estruturas = String.Join(",", {("1", 0), ("1.1", 1), ("10", 0), ("2", 0), ("2.1", 1)}.Select(Function(e) $"{{{chave},""sequencia"":""{e.Item1}"",""tipoEstrutura"":{e.Item2},""codigo"":""E31050"",""qtde"":{e.Item2},""valor"":{e.Item2}}}"))
        ' The structures are posted through the route, so the levels and items are set up as the
        ' route itself stores them.
        api.Postar("Orcamento/InserirEstruturaServicoDeOrcamento", $"{{""EstruturasDeServicoDeOrcamento"":[{estruturas}]}}")
        ' Both services get a structure schedule row on sequence 1 for January.
        api.Executar("INSERT INTO EstruturaOrcaCronograma (Empresa_eoc, Obra_eoc, NumOrca_eoc, Serv_eoc, Item_eoc, Periodo_eoc, Sequencia_eoc, Qtde_eoc) VALUES (31050, 'O3105', 1, 'S3105', '01', '2024-01-01', '1', 4), (31050, 'O3105', 1, 'S21261', '01', '2024-01-01', '1', 4)")
        ' Returns the response unchecked, so the success and the refusals below can be asserted
        ' separately.
        Dim excluir = Function(sequencia As String) api.Cliente.PostAsync("api/v1/Orcamento/ExcluirEstruturaServicoDeOrcamento", New StringContent(
            $"{{""EstruturasDeServicoDeOrcamento"":[{{{chave},""sequencia"":""{sequencia}""}}]}}", Text.Encoding.UTF8, "application/json")).Result

        ' Deleting 1 succeeds and takes 1.1 with it.
        Assert.Equal(Net.HttpStatusCode.OK, excluir("1").StatusCode)
        ' One schedule row is left and it belongs to S21261, so only S3105's row went with its
        ' structure.
        Assert.Equal("1 S21261", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR(3)) + ' ' + ISNULL(MAX(Serv_eoc), '') FROM EstruturaOrcaCronograma WHERE Empresa_eoc = 31050")))
        ' MIN and MAX compare text, so "10" sorts before "2". With 10, 2 and 2.1 left, the result
        ' is "10 2.1 3", and 10 surviving shows a prefix match on "1" wasn't used.
        Dim sequencias = Function() CStr(api.Executar("SELECT MIN(Sequencia_eo) + ' ' + MAX(Sequencia_eo) + ' ' + CAST(COUNT(*) AS VARCHAR(3)) FROM EstruturaOrca WHERE Obra_eo = 'O3105'"))
        Assert.Equal("10 2.1 3", sequencias())
        ' 2.1 is refused because it has the follow-up, and 2 because deleting it would take 2.1
        ' along.
        For Each sequencia In {"2.1", "2"}
            Dim recusada = excluir(sequencia)
            Assert.Equal(Net.HttpStatusCode.BadRequest, recusada.StatusCode)
            Assert.Contains("A estrutura possui acompanhamento e não poderá ser excluída.", recusada.Content.ReadAsStringAsync().Result)
            ' The three lines are unchanged after each refusal.
            Assert.Equal("10 2.1 3", sequencias())
        Next
    End Sub

    ''' <summary>
    ''' A budget service's structure lines are refused, each with its reason while the others of the request are put in: a sequence
    ''' not of digits and dots, an item of structure not registered, a sequence already there; altering is refused for a level,
    ''' for the values already stored, past the service's quantity and for a sequence not there.
    ''' </summary>
    <Fact>
    Public Sub EstruturaDoServicoRecusadaNaInclusaoENaAlteracao()
        api.Executar("INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (31060, 'O3106', 1, 'S3106', '01', 10)")
        api.Executar("INSERT INTO ItensDeEstrutura (Codigo_cger, Desc_cger, AtInat_cger) VALUES ('E31060', 'Bloco', 0)")
        api.Executar("INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc, Calculado_orc) VALUES (31060, 'O3106', 1, 'Torre', 1)")
        ' Builds lines from tuples (sequence, tipo, code, quantity), with the quantity also sent
        ' as value. Every call here is expected to be refused, so the 400 is asserted inside.
        Dim enviar = Function(rota As String, linhas As (String, Integer, String, Integer)())
                         Dim corpo = String.Join(",", linhas.Select(Function(e) "{""empresa"":31060,""obra"":""O3106"",""numOrcamento"":1,""item"":""01"",""servico"":""S3106""," &
                             $"""sequencia"":""{e.Item1}"",""tipoEstrutura"":{e.Item2},""codigo"":""{e.Item3}"",""qtde"":{e.Item4},""valor"":{e.Item4}}}"))
                         Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/" & rota, New StringContent($"{{""EstruturasDeServicoDeOrcamento"":[{corpo}]}}", Text.Encoding.UTF8, "application/json")).Result
                         Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
                         Return resposta.Content.ReadAsStringAsync().Result
                     End Function

        Dim inclusao = enviar("InserirEstruturaServicoDeOrcamento", {("1", 0, "E31060", 0), ("1.1", 1, "E31060", 3), ("1.2", 1, "E31060", 2), ("1a", 1, "E31060", 1), ("1.3", 1, "X31060", 1), ("1.1", 1, "E31060", 1)})
        Assert.Contains("A sequência informada não está no padrão correto, deve possuir apenas números e pontos, verifique.", inclusao)
        Assert.Contains("O item de estrutura X31060 não está cadastrado, verifique.", inclusao)
        Assert.Contains("Essa estrutura já foi cadastrada no sistema, verifique.", inclusao)
        ' The answer is a 400, yet the three valid lines are stored: the route keeps good lines
        ' and refuses only the bad ones, unlike the service insert.
        Assert.Equal("1 1.2 3", api.Executar("SELECT MIN(Sequencia_eo) + ' ' + MAX(Sequencia_eo) + ' ' + CAST(COUNT(*) AS VARCHAR(3)) FROM EstruturaOrca WHERE Obra_eo = 'O3106'"))

        ' Four alters: the level 1, 1.1 with its stored 3, 1.2 raised to 9 (3 + 9 = 12, more than
        ' 10), and 3, which doesn't exist.
        Dim alteracao = enviar("AtualizarEstruturaServicoDeOrcamento", {("1", 0, "E31060", 1), ("1.1", 1, "E31060", 3), ("1.2", 1, "E31060", 9), ("3", 1, "E31060", 1)})
        Assert.Contains("A estrutura informada é um nível e somente os itens podem ser alterados, verifique.", alteracao)
        Assert.Contains("Os valores informados são os mesmos já cadastrados.", alteracao)
        Assert.Contains("ficará maior que a quantidade do serviço S3106 no item 01, verifique.", alteracao)
        Assert.Contains("A estrutura com a sequência 3 não existe para os dados de serviço informados, verifique.", alteracao)
        ' 1.2 keeps its 2, so the over-quantity alter wasn't applied.
        Assert.Equal(2, CInt(api.Executar("SELECT Qtde_eo FROM EstruturaOrca WHERE Obra_eo = 'O3106' AND Sequencia_eo = '1.2'")))
    End Sub

    ''' <summary>
    ''' A budget service's schedule is refused for a month already distributed and for a service of no quantity; a month
    ''' with a follow-up is neither altered nor deleted. Each answer says why and the month keeps its quantity.
    ''' </summary>
    <Fact>
    Public Sub CronogramaRecusadoRepetidoZeradoOuComAcompanhamento()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31120, 'Cronograma 31120')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (31120, 'O3112', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (31120, 'O3112', 1, 'Torre')",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla, Descr_pla, Unid_pla) VALUES (31120, 'O3112', 1, 'S3112', '01', 10, 'Alvenaria', 'm2'), " &
                "(31120, 'O3112', 1, 'S3113', '02', 0, 'Pintura', 'm2')",
            "INSERT INTO PlanilhaAcServico (Empresa_pas, Obra_pas, NumOrca_pas, Serv_pas, Item_pas, Periodo_pas, Num_pas, Qtde_pas) VALUES (31120, 'O3112', 1, 'S3112', '01', '2024-01-01', 1, 2)"}
            api.Executar(comando)
        Next
        ' Posts a January schedule for the given item and service and returns "status body".
        Dim cronograma = Function(rota As String, item As String, servico As String, quantidade As Integer)
                             Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/" & rota, New StringContent("{""usuario"":""API"",""empresa"":31120,""obra"":""O3112"",""numOrcamento"":1," &
                                 $"""item"":""{item}"",""servico"":""{servico}"",""periodo"":""2024-01-01"",""quantidade"":{quantidade}}}", Text.Encoding.UTF8, "application/json")).Result
                             Return $"{CInt(resposta.StatusCode)} {resposta.Content.ReadAsStringAsync().Result}"
                         End Function

        ' The first insert succeeds even though the month already has a follow-up; the follow-up
        ' only blocks the alter and the delete.
        Assert.StartsWith("200", cronograma("InserirPlanilhaCronograma", "01", "S3112", 4))
        ' The same month sent again is refused as already distributed, not added on top.
        Assert.Contains("Já existe distribuição no cronograma para o período informado.", cronograma("InserirPlanilhaCronograma", "01", "S3112", 4))
        ' S3113's zero quantity refuses even 1.
        Assert.Contains("A quantidade total do serviço está zerada.", cronograma("InserirPlanilhaCronograma", "02", "S3113", 1))
        ' Alter and delete get the same message for the same follow-up.
        For Each rota In {"AlterarPlanilhaCronograma", "ExcluirPlanilhaCronograma"}
            Assert.Contains("Ação inválida. Existe(m) acompanhamento(s) no serviço ou estrutura.", cronograma(rota, "01", "S3112", 5))
        Next
        ' January keeps only its first row, with 4.
        Assert.Equal("1 4", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR(3)) + ' ' + CAST(CAST(SUM(Qtde_plm) AS INT) AS VARCHAR(10)) FROM PlanilhaCronograma WHERE Empresa_plm = 31120")))
    End Sub

    ''' <summary>
    ''' Inputs put in a budget's compositions are refused for an input or a service not registered, a service the budget lacks,
    ''' and a charge (encargo) that another composition of the budget already holds as its charge, each with its reason.
    ''' </summary>
    <Fact>
    Public Sub InsumosRecusadosInexistentesForaDoOrcamentoOuEncargoDeOutraComposicao()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31130, 'Insumos 31130')",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (31130, 'O3113', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (31130, 'O3113', 1, 'Torre')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C31130', 'Alvenaria', 'm2', 1, 'D', 0, 0), " &
                "('C31131', 'Reboco', 'm2', 1, 'D', 0, 0), ('C31132', 'Forro', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I31130', 'Pedreiro', 'h', 20, 1, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I31130', 'h', 1)",
            "INSERT INTO Planilha (Empresa_pla, Obra_pla, NumOrca_pla, Serv_pla, Item_pla, Qdade_pla) VALUES (31130, 'O3113', 1, 'C31130', '01', 10), (31130, 'O3113', 1, 'C31131', '02', 10)",
            "INSERT INTO CInsOrca (Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio, Preco_cio, Tipo_cio, Encargo_cio) VALUES (31130, 'O3113', 1, 'C31131', 'I31130', 2, 20, 1, 1)"}
            api.Executar(comando)
        Next
        Dim insumo = Function(composicao As String, codigo As String, encargo As Integer) New With {.empresa = 31130, .obra = "O3113", .orcamento = 1, .composicao = composicao,
            .insumo = codigo, .usuario = "API", .quantidade = 2, .tipoInsumo = 1, .encargo = encargo}
        ' Four inputs, one per refusal: I31139 doesn't exist, C31139 doesn't exist, C31132 isn't
        ' in the budget, and I31130 is sent as a charge to C31130.
        Dim resposta = api.Cliente.PostAsync("api/v1/Orcamento/InserirInsumoOrcamento", New StringContent(JsonConvert.SerializeObject(New With {.InsumosOrcamento = {
            insumo("C31130", "I31139", 0), insumo("C31139", "I31130", 0), insumo("C31132", "I31130", 0), insumo("C31130", "I31130", 1)}}), Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("O insumo: I31139 é inexistente na base de dados.", texto)
        Assert.Contains("O serviço: C31139 é inexistente na base de dados.", texto)
        Assert.Contains("O serviço: C31132 inexistente no orçamento.", texto)
        ' The message names C31131, the composition that already holds the charge.
        Assert.Contains("Ação inválida. O insumo consta na composição 'C31131' que já possui insumo como encargo.", texto)
        ' Only the seeded row remains, so nothing from the request was written.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM CInsOrca WHERE Empresa_cio = 31130")))
    End Sub

    ''' <summary>
    ''' A service put in a budget where it is already used as an auxiliary composition (TIns_cio 1) takes that use's team
    ''' productivity, ahead of the composition's own.
    ''' </summary>
    <Fact>
    Public Sub ServicoJaAuxiliarNoOrcamentoLevaAProdutividadeDaEquipeDeLa()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32756, 'Empresa 32756' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32756)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32756, 'O5500', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (32756, 'O5500', 55000, 'Torre')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C55000', 'Alvenaria', 'm2', 2, 'D', 0, 0)",
            "INSERT INTO CInsOrca (Empresa_cio, Obra_cio, NumOrca_cio, Comp_cio, Ins_cio, Coef_cio, Preco_cio, TIns_cio, Tipo_cio, Encargo_cio, CivilPes_cio, ProdEq_Cio) VALUES (32756, 'O5500', 55000, 'C55001', 'C55000', 1, 0, 1, 0, 0, 0, 7)"}
            api.Executar(comando)
        Next

        ' The service is posted into the budget that already uses it as an auxiliary.
        api.Postar("Orcamento/InserirServicoOrcamento", JsonConvert.SerializeObject(New With {.ServicosOrcamento = {New With {
            .empresa = 32756, .obra = "O5500", .numOrcamento = 55000, .item = "01", .servico = "C55000", .quantidade = 10, .usuario = "API"}}}))
        ' The sheet line takes 7 from that use, not the composition's 2.
        Assert.Equal(7, CInt(api.Executar("SELECT Prodeq_pla FROM Planilha WHERE Empresa_pla = 32756 AND Serv_pla = 'C55000'")))
    End Sub

    ''' <summary>
    ''' A service put in a budget a second time, under another item, after its composition's input was written again in other
    ''' letters than the budget holds it (i47000 for I47000), finds its inputs already in the budget, as the database matches the
    ''' code whatever its letters: the service goes in under the second item and its inputs are not written twice.
    ''' </summary>
    <Fact>
    Public Sub ServicoRepetidoComOInsumoEmOutrasLetrasNaoRegravaOsInsumos()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32756, 'Empresa 32756' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32756)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (32756, 'O4700', 'Torre', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (32756, 'O4700', 47000, 'Torre')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C47000', 'Alvenaria', 'm2', 1, 'D', 0, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I47000', 'Tijolo', 'un', 0.5, 3, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I47000', 'un', 1)",
            "INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Tins_cins) VALUES ('C47000', 'I47000', 25, 0)"}
            api.Executar(comando)
        Next
        ' Builds the same service for a given item, so it can be posted twice under different
        ' items.
        Dim servico = Function(item As String) JsonConvert.SerializeObject(New With {.ServicosOrcamento = {New With {
            .empresa = 32756, .obra = "O4700", .numOrcamento = 47000, .item = item, .servico = "C47000", .quantidade = 10, .usuario = "API"}}})

        ' The first insert writes I47000 into the budget's composition rows.
        api.Postar("Orcamento/InserirServicoOrcamento", servico("01"))
        ' The link is rewritten as 'i47000', so the second insert meets the input in other letters
        ' than the budget holds.
        api.Executar("UPDATE CompInsGeral SET Ins_cins = 'i47000' WHERE Comp_cins = 'C47000'")
        ' The second insert is posted under item 02.
        api.Postar("Orcamento/InserirServicoOrcamento", servico("02"))

        ' Both sheet lines exist, one per item.
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM Planilha WHERE Empresa_pla = 32756 AND Obra_pla = 'O4700' AND Serv_pla = 'C47000'")))
        ' One composition row means the input matched the stored one whatever its letters, and
        ' wasn't written again.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM CInsOrca WHERE Empresa_cio = 32756 AND Obra_cio = 'O4700' AND NumOrca_cio = 47000 AND Comp_cio = 'C47000'")))
    End Sub

    ''' <summary>
    ''' A heavy-construction service (CivilPes 1) put in a budget: the haul distance (DMT) of its input is kept in the
    ''' service's DMT sheet under the budget, the service's item, the composition and the input it belongs to.
    ''' </summary>
    <Fact>
    Public Sub ServicoPesadoInseridoGuardaODmtDoInsumoNoItem()
        api.Permitir("OBORCOBR")
        For Each comando In {
            "INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 25300, 'Empresa 25300' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 25300)",
            "INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr) VALUES (25300, 'O2530', 'Estrada', 0)",
            "INSERT INTO Orcamento (Empresa_orc, Obra_orc, Cod_orc, Desc_orc) VALUES (25300, 'O2530', 1, 'Estrada')",
            "INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Prod_comp, Custo_comp, CivilPes_comp, AtInat_comp) VALUES ('C25300', 'Aterro', 'm3', 1, 'D', 1, 0)",
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Preco_ins, Tipo_ins, Encargo_ins, AtInat_ins) VALUES ('I25300', 'Areia', 'm3', 40, 3, 0, 0)",
            "INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I25300', 'm3', 1)",
            "INSERT INTO CompInsGeral (Comp_cins, Ins_cins, Coef_cins, Tins_cins, DMT_cins) VALUES ('C25300', 'I25300', 1.2, 0, 15)"}
            api.Executar(comando)
        Next

        ' The service is posted under item 03.
        api.Postar("Orcamento/InserirServicoOrcamento", JsonConvert.SerializeObject(New With {.ServicosOrcamento = {New With {
            .empresa = 25300, .obra = "O2530", .numOrcamento = 1, .item = "03", .servico = "C25300", .quantidade = 10, .usuario = "API"}}}))
        ' The DMT row is found under the budget, item 03, the composition and the input, and holds
        ' the link's 15.
        Assert.Equal(15, CInt(api.Executar("SELECT DMT_PlaCIo FROM PlanilhaCInsOrca WHERE Empresa_PlaCIo = 25300 AND Obra_PlaCIo = 'O2530' AND NumOrca_PlaCIo = 1 " &
            "AND Item_PlaCIo = '03' AND Comp_PlaCIo = 'C25300' AND Ins_PlaCIo = 'I25300'")))
    End Sub
End Class
