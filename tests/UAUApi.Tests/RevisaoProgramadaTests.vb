' Tests the programmed-revision workflow: numbering and saving a revision, saving and deleting its
' items, the status rules on saves, turning an approved revision into a maintenance record, and
' the lookups by filters and by key. Each test seeds its rows by running a list of SQL statements
' in order, lookup rows first, then the revisions and items that point to them. It then posts to a
' RevisaoProgramada route and checks the response or reads the tables. The revision statuses used
' are 0 (not yet scheduled), 1 (scheduled), 2 (approved) and 3 (maintenance generated).
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RevisaoProgramadaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' An approved programmed revision of an asset becomes a preventive maintenance of its work, with the revision's
    ''' items but the cleaning ones, the revision is marked as generated and the free asset is put in maintenance (1 to 6).
    ''' </summary>
    <Fact>
    Public Sub RevisaoAprovadaGeraManutencaoComSeusItens()
        ' Asset 3001 has status 1, and its programmed revision 1 is approved (2). Its items are
        ' the oil OL3001 with task 0 and the wash LP3001 with task 3, the cleaning kind that must
        ' not be copied.
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('OL3001', 'Oleo 15W40'), ('LP3001', 'Lavagem')",
            "INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('L', 'Litro')",
            "INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (3001, 'Caminhoes')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (3001, 'Troca de oleo', 250, 10)",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (3001, 3001, '3001', 'OL3001', 'CAM-1', 1)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (3001, 'ABC1234')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, DataAlt_RevProg, UsrAlt_RevProg) VALUES (3001, 3001, 1, 0, 2, '2024-05-02', 'ANA')",
            "INSERT INTO ItensRevisaoProgramada (CodRevProg_ItensRevProg, NumPat_ItensRevProg, NumRevProg_ItensRevProg, NumSeq_ItensRevProg, CodIns_ItensRevProg, Quantidade_ItensRevProg, CodUn_ItensRevProg, ValorUnit_ItensRevProg, Tarefa_ItensRevProg, Origem_ItensRevProg, CodSubGrPat_ItensRevProg) VALUES (3001, 3001, 1, 1, 'OL3001', 20, 'L', 30, 0, 0, 3001), (3001, 3001, 1, 2, 'LP3001', 1, 'L', 80, 3, 0, 3001)"}
            ' The statements run in array order.
            api.Executar(comando)
        Next

        ' Generates the maintenance from revision 1 of general revision 3001 for asset 3001,
        ' passing the user.
        api.Postar("RevisaoProgramada/GerarManutencaoPatrimonio", "{""numero_revisao"": 1, ""codigo_revisao"": 3001, ""numero_patrimonio"": 3001, ""usuario"": ""ANA""}")
        ' The maintenance takes its work from the asset's Obra_Pat ('3001') and has type 1.
        Assert.Equal("3001 1", api.Executar("SELECT Obra_Mnt + ' ' + CAST(Tipo_mnt AS VARCHAR) FROM Manutencao WHERE NumPat_Mnt = 3001"))
        ' Only OL3001 was copied: the smallest input code is OL3001 and the count is 1, so LP3001
        ' (task 3) was left out.
        Assert.Equal("OL3001 1", api.Executar("SELECT MIN(CodIns_ItensMnt) + ' ' + CAST(COUNT(*) AS VARCHAR) FROM ItensManut WHERE NumPat_ItensMnt = 3001"))
        ' The revision moves from approved (2) to 3, which ManutencaoGerada then reports as
        ' generated.
        Assert.Equal(3, CInt(api.Executar("SELECT Status_RevProg FROM RevisaoProgramada WHERE NumPat_RevProg = 3001")))
        ' The asset moves from status 1 to 6.
        Assert.Equal(6, CInt(api.Executar("SELECT Status_Pat FROM Patrimonio WHERE Num_Pat = 3001")))
    End Sub

    ''' <summary>An approved revision whose only item is a cleaning one generates no empty maintenance and stays approved.</summary>
    <Fact>
    Public Sub RevisaoSoComLimpezaNaoGeraManutencaoVazia()
        ' The only item, L54100, has task 3. Once cleaning items are excluded, nothing is left to
        ' copy.
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I54100', 'Caminhao'), ('L54100', 'Lavagem')",
            "INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U5410', 'Unidade')",
            "INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (54100, 'Caminhoes')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (54100, 'Lavagem')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (54100, 32753, '54100', 'I54100', 'CAM-54', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (54100, 'ABC5410')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, DataAlt_RevProg, UsrAlt_RevProg) VALUES (54100, 54100, 1, 0, 2, '2024-05-02', 'ANA')",
            "INSERT INTO ItensRevisaoProgramada (CodRevProg_ItensRevProg, NumPat_ItensRevProg, NumRevProg_ItensRevProg, NumSeq_ItensRevProg, CodIns_ItensRevProg, Quantidade_ItensRevProg, CodUn_ItensRevProg, CodSubGrPat_ItensRevProg, Tarefa_ItensRevProg) VALUES (54100, 54100, 1, 1, 'L54100', 1, 'U5410', 54100, 3)"}
            api.Executar(comando)
        Next

        ' The refusal comes back as text containing "Trocar".
        Assert.Contains("Trocar", api.Postar("RevisaoProgramada/GerarManutencaoPatrimonio", "{""numero_revisao"": 1, ""codigo_revisao"": 54100, ""numero_patrimonio"": 54100, ""usuario"": ""ANA""}"))
        ' One query returns the maintenance count and the revision status together. "0 2" means no
        ' maintenance row was created and the revision is still approved.
        Assert.Equal("0 2", CStr(api.Executar("SELECT CAST((SELECT COUNT(*) FROM Manutencao WHERE NumPat_Mnt = 54100) AS VARCHAR) + ' ' + CAST(Status_RevProg AS VARCHAR) FROM RevisaoProgramada WHERE NumPat_RevProg = 54100")))
    End Sub

    ''' <summary>
    ''' A new programmed revision takes the asset's next number; saving its items updates those sent, inserts the new ones
    ''' and drops a left-out one of origin 2; deleting the revision deletes its items too.
    ''' </summary>
    <Fact>
    Public Sub RevisaoGravadaComItensEExcluida()
        ' Revision 1 already exists for asset 11010, so the new revision must get number 2.
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11010', 'Oleo'), ('I11011', 'Filtro')",
            "INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U1101', 'Litro')",
            "INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (11010, 'Caminhoes')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11010, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (11010, 11, '11010', 'I11010', 'CAM-11', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (11010, 'ABC1101')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg) VALUES (11010, 11010, 1, 0, 0)"}
            api.Executar(comando)
        Next
        ' num_revprog 0 asks the server to pick the number.
        api.Postar("RevisaoProgramada/GravarDadosRevisaoProgramada", "{""dadosrevisao_programada"":{""numpat_revprog"":11010,""codrevpat_revprog"":11010,""num_revprog"":0," &
            """programacao_revprog"":0,""status_revprog"":0,""dataprevista_revprog"":""2024-06-01"",""dataalt_revprog"":""2024-03-01"",""usralt_revprog"":""ANA""}}")
        ' The next number is the asset's highest plus one, so 1 + 1 = 2. The row is found by its
        ' expected date, which only the new revision has.
        Assert.Equal(2, CInt(api.Executar("SELECT Num_RevProg FROM RevisaoProgramada WHERE NumPat_RevProg = 11010 AND DataPrevista_RevProg = '2024-06-01'")))

        ' Builds one item of revision 2 with origin 2. Only the sequence, input and quantity vary
        ' between calls.
        Dim item = Function(sequencia As Integer, insumo As String, quantidade As Integer) "{""codrevprog_itensrevprog"":11010,""numpat_itensrevprog"":11010,""numrevprog_itensrevprog"":2," &
            """numseq_itensrevprog"":" & sequencia & ",""codins_itensrevprog"":""" & insumo & """,""quantidade_itensrevprog"":" & quantidade & ",""codun_itensrevprog"":""U1101""," &
            """valorunit_itensrevprog"":10,""tarefa_itensrevprog"":0,""origem_itensrevprog"":2,""codsubgrpat_itensrevprog"":11010,""dataalt_itensrevprog"":""2024-03-01"",""usralt_itensrevprog"":""ANA""}"
        ' Each call sends the full item list for revision 2 of asset 11010.
        Dim gravar = Sub(itens As String) api.Postar("RevisaoProgramada/GravarItensRevisaoProgramada",
            "{""numero_revisao"":2,""codigo_revisao"":11010,""numero_patrimonio"":11010,""itens_revisao"":[" & itens & "]}")
        ' The first save inserts sequences 1 and 2.
        gravar(item(1, "I11010", 20) & "," & item(2, "I11011", 1))
        ' The second save sends only sequence 1, now with quantity 25. That item is updated, and
        ' sequence 2, left out and of origin 2, is dropped.
        gravar(item(1, "I11010", 25))
        ' Returns the count and the largest quantity in one string. The quantity is cast to INT
        ' first, so 25 prints as "25" without decimals.
        Assert.Equal("1 25", CStr(api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(CAST(MAX(Quantidade_ItensRevProg) AS INT) AS VARCHAR) FROM ItensRevisaoProgramada WHERE NumPat_ItensRevProg = 11010")))

        ' Deletes revision 2 only; revision 1 of the asset is not named.
        api.Postar("RevisaoProgramada/ExcluirRevisaoProgramada", "{""dadosrevisao_programada"":{""numpat_revprog"":11010,""codrevpat_revprog"":11010,""num_revprog"":2}}")
        ' Every item of revision 2 is deleted with it, while revision 1 remains as the only row.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ItensRevisaoProgramada WHERE NumPat_ItensRevProg = 11010")))
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoProgramada WHERE NumPat_RevProg = 11010")))
    End Sub

    ''' <summary>A programmed revision has generated its maintenance once its status is past approved (3), not while approved (2).</summary>
    <Fact>
    Public Sub ManutencaoGeradaSoAlemDeAprovada()
        ' For the same asset and general revision, revision 1 has status 3 and revision 2 has
        ' status 2.
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I11012', 'Oleo')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11012, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (11012, 11, '11012', 'I11012', 'CAM-12', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (11012, 'ABC1112')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg) VALUES (11012, 11012, 1, 0, 3), (11012, 11012, 2, 0, 2)"}
            api.Executar(comando)
        Next
        ' Returns the raw response body, which is compared as the text "true" or "false".
        Dim gerada = Function(numero As Integer) api.Postar("RevisaoProgramada/ManutencaoGerada", "{""numero_revisao"":" & numero & ",""codigo_revisao"":11012,""numero_patrimonio"":11012}")

        ' Status 3 counts as generated; approved (2) does not yet.
        Assert.Equal({"true", "false"}, {gerada(1), gerada(2)})
    End Sub

    ''' <summary>
    ''' Programmed revisions by plate, status, expected-date range, company and work, or by asset, with the plate and the input's
    ''' description; one by its key (as one object and as rows with the general revision's description); and its items, or the
    ''' asset revision's items when it has none of its own.
    ''' </summary>
    <Fact>
    Public Sub RevisoesProgramadasPelosFiltrosPelaChaveEItens()
        ' Asset 22400 has revisions 1 (approved, June 10), 2 (status 0, June 30) and 3 (approved,
        ' August 1). Asset 22401 has revision 1 (approved, June 10) under another plate. Only
        ' revision 1 of 22400 has its own item (O22400), and the asset revision has F22400.
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I22400', 'Caminhao 22400'), ('O22400', 'Oleo 22400'), ('F22400', 'Filtro 22400')",
            "INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('L2240', 'Litro')",
            "INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (22400, 'Motores 22400')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (22400, 'Troca de oleo 22400')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat) VALUES (22400, 22400, 'R2240', 'I22400', 'C1'), (22401, 22400, 'R2240', 'I22400', 'C2')",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (22400, 'PLC2240'), (22401, 'PLD2240')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, DataPrevista_RevProg) VALUES " &
                "(22400, 22400, 1, 0, 2, '2024-06-10'), (22400, 22400, 2, 0, 0, '2024-06-30'), (22400, 22400, 3, 0, 2, '2024-08-01'), (22401, 22400, 1, 0, 2, '2024-06-10')",
            "INSERT INTO ItensRevisaoProgramada (CodRevProg_ItensRevProg, NumPat_ItensRevProg, NumRevProg_ItensRevProg, NumSeq_ItensRevProg, CodIns_ItensRevProg, Quantidade_ItensRevProg, CodUn_ItensRevProg, CodSubGrPat_ItensRevProg, Origem_ItensRevProg) VALUES (22400, 22400, 1, 1, 'O22400', 20, 'L2240', 22400, 1)",
            "INSERT INTO ItensRevisaoPatrimonio (NumPat_ItensRevPat, CodRevGer_ItensRevPat, NumSeq_ItensRevPat, CodIns_ItensRevPat, Quantidade_ItensRevPat, CodUn_ItensRevPat, CodSubGrPat_ItensRevPat) VALUES (22400, 22400, 1, 'F22400', 1, 'L2240', 22400)"}
            api.Executar(comando)
        Next
        ' Takes the first element of the response array and its first property's value, skipping
        ' that value's first entry, so only later entries count as rows.
        Dim linhas = Function(rota As String, json As String) JArray.Parse(api.Postar("RevisaoProgramada/" & rota, json))(0).First.First.Skip(1)
        ' Each row becomes asset/number, plate and the asset's input description. The rows are not
        ' sorted, so only single-row results are compared.
        Dim revisoes = Function(filtros As String) linhas("ConsultarRevisaoProgramada", "{" & filtros & "}").Select(Function(l) $"{l("NumPat_RevProg")}/{l("Num_RevProg")} {l("Placa_Equ")} {l("Descr_ins")}")
        ' The name of the input column depends on the table the items came from, so it is found by
        ' its CodIns_ prefix.
        Dim itens = Function(numero As Integer) linhas("ConsultarItensRevisao", "{""item_revisao"":{""codrevprog_itensrevprog"":22400,""numpat_itensrevprog"":22400,""numrevprog_itensrevprog"":" & numero & "}}").
            Select(Function(l) $"{CType(l, JObject).Properties().First(Function(c) c.Name.StartsWith("CodIns_")).Value} {l("Descr_ins")} {l("Descricao_Un")} {l("Descricao_SubGrPat")}")

        ' All filters apply together. Plate PLC2240 rules out 22401, status 2 rules out revision
        ' 2, and the June 1 to 30 range rules out revision 3 (August 1), leaving only 22400/1.
        Assert.Equal({"22400/1 PLC2240 Caminhao 22400"}, revisoes("""placa"":""PLC2240"",""status"":""2"",""dataprev_inicio"":""2024-06-01"",""dataprev_fim"":""2024-06-30"",""codigo_empresa"":22400,""codigo_obra"":""R2240"""))
        ' The asset number alone selects 22401's only revision, with no other filter sent.
        Assert.Equal({"22401/1 PLD2240 Caminhao 22400"}, revisoes("""numero_patrimonio"":""22401"""))

        ' The key is made of revision number, general revision code and asset number.
        Dim chave = "{""numero_revisao"":1,""codigo_revisao"":22400,""numero_patrimonio"":22400}"
        ' This route returns a single JSON object. Its dataprevista_revprog holds the expected
        ' date of 22400/1.
        Assert.Equal("2024-06-10", JObject.Parse(api.Postar("RevisaoProgramada/ConsultarRevisaoProgramadaPorChave", chave)).Value(Of Date)("dataprevista_revprog").ToString("yyyy-MM-dd"))
        ' This route returns rows instead, with the plate, the general revision's description and
        ' the asset's work joined in.
        Assert.Equal({"PLC2240 Troca de oleo 22400 R2240"}, linhas("ObterRevisaoProgramadaPorChave", chave).Select(Function(l) $"{l("Placa_Equ")} {l("Descricao_RevGer")} {l("Obra_Pat")}"))

        ' Revision 1 has an item of its own, so O22400 comes from ItensRevisaoProgramada.
        Assert.Equal({"O22400 Oleo 22400 Litro Motores 22400"}, itens(1))
        ' Revision 2 has no items of its own, so the asset revision's F22400 is returned in its
        ' place.
        Assert.Equal({"F22400 Filtro 22400 Litro Motores 22400"}, itens(2))
    End Sub

    ''' <summary>
    ''' A stored programmed revision saved again under its number is changed in place, its status checked against its own
    ''' stored status: the scheduled one may be approved, the asset's other one, not yet scheduled, may not; the rest stay.
    ''' </summary>
    <Fact>
    Public Sub RevisaoGravadaDeNovoEAlteradaNoLugar()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I25610', 'Caminhao')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (25610, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (25610, 256, '25610', 'I25610', 'CAM-256', 0), (25611, 256, '25610', 'I25610', 'CAM-257', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (25610, 'ABC2561'), (25611, 'ABC2562')"}
            api.Executar(comando)
        Next
        ' Asset 25610 has revision 1 scheduled (1) and revision 2 not yet scheduled (0). Asset
        ' 25611 has a revision 1 with status 0 under the same general revision.
        api.Executar("INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, DataInicio_RevProg, DataPrevista_RevProg) VALUES " &
            "(25610, 25610, 1, 0, 1, '2024-06-01', '2024-06-01'), (25610, 25610, 2, 0, 0, NULL, '2024-06-02'), (25611, 25610, 1, 0, 0, NULL, '2024-06-03')")
        ' Posts an approval (status 2) with a new expected date for the given revision number of
        ' asset 25610, and returns the Sucesso flag from the response.
        Dim gravar = Function(numero As Integer) JObject.Parse(api.Postar("RevisaoProgramada/GravarDadosRevisaoProgramada", "{""dadosrevisao_programada"":{""numpat_revprog"":25610,""codrevpat_revprog"":25610," &
            """num_revprog"":" & numero & ",""programacao_revprog"":0,""status_revprog"":2,""datainicio_revprog"":""2024-06-01"",""dataprevista_revprog"":""2024-07-01"",""dataalt_revprog"":""2024-05-01"",""usralt_revprog"":""ANA""}}")).Value(Of Boolean)("Sucesso")
        ' Reads the status and expected date of one revision. Style 120 formats the date as
        ' yyyy-mm-dd.
        Dim revisao = Function(patrimonio As Integer, numero As Integer) CStr(api.Executar("SELECT CAST(Status_RevProg AS VARCHAR) + ' ' + CONVERT(VARCHAR(10), DataPrevista_RevProg, 120) FROM RevisaoProgramada " &
            "WHERE NumPat_RevProg = " & patrimonio & " AND CodRevPat_RevProg = 25610 AND Num_RevProg = " & numero))

        ' Revision 1 is scheduled, so approving it is accepted.
        Assert.True(gravar(1))
        ' Revision 2's own stored status is 0. The scheduled revision 1 next to it doesn't make
        ' the approval allowed.
        Assert.False(gravar(2))

        ' Changed in place: the new status and date were written to the existing row.
        Assert.Equal("2 2024-07-01", revisao(25610, 1))
        ' The refused save left revision 2 exactly as it was.
        Assert.Equal("0 2024-06-02", revisao(25610, 2))
        ' Asset 25611's revision 1 has the same general revision and number as the first save, but
        ' belongs to another asset and stays unchanged.
        Assert.Equal("0 2024-06-03", revisao(25611, 1))
    End Sub

    ''' <summary>A new programmed revision may not be saved approved (2) straight away, even beside another revision of the asset already scheduled.</summary>
    <Fact>
    Public Sub NovaRevisaoNaoNasceAprovada()
        For Each comando In {
            "INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I66030', 'Caminhao')",
            "INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (66030, 'Troca de oleo')",
            "INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodIns_Pat, CodPat_Pat, Status_Pat) VALUES (66030, 32764, '66030', 'I66030', 'CAM-66', 0)",
            "INSERT INTO Equipamento (NumPat_Equ, Placa_Equ) VALUES (66030, 'ABC6603')",
            "INSERT INTO RevisaoProgramada (NumPat_RevProg, CodRevPat_RevProg, Num_RevProg, Programacao_RevProg, Status_RevProg, DataInicio_RevProg) VALUES (66030, 66030, 1, 0, 1, '2024-05-01')"}
            ' The asset already has revision 1 scheduled (status 1), which the new revision sits
            ' beside.
            api.Executar(comando)
        Next

        ' A new revision (num 0) sent directly as approved (2).
        api.Postar("RevisaoProgramada/GravarDadosRevisaoProgramada", "{""dadosrevisao_programada"":{""numpat_revprog"":66030,""codrevpat_revprog"":66030,""num_revprog"":0," &
            """programacao_revprog"":0,""status_revprog"":2,""dataprevista_revprog"":""2024-06-01"",""datainicio_revprog"":""2024-06-01"",""dataalt_revprog"":""2024-03-01"",""usralt_revprog"":""ANA""}}")

        ' There is still one row, so the new revision was not inserted.
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoProgramada WHERE NumPat_RevProg = 66030")))
    End Sub
End Class
