' Tests the asset revision endpoints: the items an asset gets for a revision, saving an asset
' revision and its items, deleting it, and the lookups that join data from the general revision,
' the input and the asset. Each test seeds rows with direct SQL through the fixture, posts JSON to
' a RevisaoPatrimonio route, and checks either the JSON returned or the tables afterwards.
' Responses are read as a JSON array whose first element holds the rows under its first property,
' with the first entry of that list skipped. Revision items can come from ItensRevisaoGeral or
' from ItensRevisaoPatrimonio. Where the source varies, the reader finds the input column by its
' CodIns_ prefix.
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RevisaoPatrimonioTests
    ''' <summary>
    ''' Shared through the "Api" collection. Every test here uses it both to seed tables and to call
    ''' the API.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An asset's revision items are its own; an asset with none of its own gets the general revision's items.</summary>
    <Fact>
    Public Sub AtivoSemItensPropriosRecebeOsDaRevisaoGeral()
        ' Setup: general revision 8020 has one item, I8020. Only asset 8021 has an item of its own
        ' on that revision (I8021). Asset 8020 has none, so it should fall back to the general
        ' items.
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I8020', 'Filtro de oleo', 'U8020'), ('I8021', 'Filtro de ar', 'U8020')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U8020', 'Peca')")
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (8020, 'Tratores')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat, CodGrPat_SubGrPat) VALUES (8020, 'Esteira', 8020)")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (8020, 'Revisao 500h', 500, 50)")
        api.Executar("INSERT INTO ItensRevisaoGeral (Codigo_ItemRevGer, CodRevGer_ItemRevGer, CodIns_ItemRevGer, Quantidade_ItemRevGer, CodUn_ItemRevGer, CodSubGrPat_ItemRevGer) VALUES (1, 8020, 'I8020', 1, 'U8020', 8020)")
        api.Executar("INSERT INTO ItensRevisaoPatrimonio (NumPat_ItensRevPat, CodRevGer_ItensRevPat, NumSeq_ItensRevPat, CodIns_ItensRevPat, Quantidade_ItensRevPat, CodUn_ItensRevPat, CodSubGrPat_ItensRevPat) VALUES (8021, 8020, 1, 'I8021', 2, 'U8020', 8020)")

        ' The column holding the input code depends on the source: CodIns_ItemRevGer for general
        ' items, CodIns_ItensRevPat for asset items. So the property is found by its CodIns_
        ' prefix rather than by a fixed name.
        Dim insumos = Function(patrimonio As Integer) CType(JArray.Parse(api.Postar("RevisaoPatrimonio/ConsultarItensRevisao",
            "{""numero_patrimonio"":" & patrimonio & ",""codigo_revisao"":8020}"))(0), JObject).Properties().First().Value.Skip(1).
            Select(Function(l) CStr(CType(l, JObject).Properties().First(Function(c) c.Name.StartsWith("CodIns_")).Value))
        ' Asset 8020 has no row in ItensRevisaoPatrimonio, so it gets the general revision's
        ' I8020.
        Assert.Equal({"I8020"}, insumos(8020))
        ' Asset 8021's own I8021 is returned instead of the general item, not alongside it.
        Assert.Equal({"I8021"}, insumos(8021))
    End Sub

    ''' <summary>
    ''' An asset's revision is added (8) and altered (16); its items are replaced when saved; it can't be deleted while it has
    ''' items, and is once they are saved as none. One sent with its operation named (Inclusao) is added too.
    ''' </summary>
    <Fact>
    Public Sub RevisaoDoAtivoGravadaComItensEExcluida()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I11000', 'Filtro', 'U1100')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U1100', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat, CodGrPat_SubGrPat) VALUES (11000, 'Esteira', 11000)")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11001, 'Revisao 11001')")
        ' Operation 8 inserts the asset revision with frequency 250, then 16 alters the same key
        ' to 500. The stored 500 checked below shows that the second call updated the row in
        ' place.
        For Each gravacao In {(8, 250), (16, 500)}
            api.Postar("RevisaoPatrimonio/GravarDadosRevisaoPatrimonio", "{""tipo_operacao"":" & gravacao.Item1 & ",""dados_revisao"":{""numpat_revpat"":11000," &
                """codrevger_revpat"":11001,""frequtilizacao_revpat"":" & gravacao.Item2 & ",""antutilizacao_revpat"":20,""datainicial_revpat"":""2024-03-01"",""dataalt_revpat"":""2024-03-01""}}")
        Next
        Assert.Equal(500.0, CDbl(api.Executar("SELECT FreqUtilizacao_RevPat FROM RevisaoPatrimonio WHERE NumPat_RevPat = 11000 AND CodRevGer_RevPat = 11001")))

        ' Saving items replaces this asset's list for the revision. One item with quantity 2 is
        ' sent and must be stored as given.
        api.Postar("RevisaoPatrimonio/GravarItensRevisaoPatrimonio", "{""codigo_revisao"":11001,""numero_patrimonio"":11000,""itens_revisao"":[{""NumPat_ItensRevPat"":11000," &
            """CodRevGer_ItensRevPat"":11001,""NumSeq_ItensRevPat"":1,""CodIns_ItensRevPat"":""I11000"",""Quantidade_ItensRevPat"":2,""CodUn_ItensRevPat"":""U1100""," &
            """CodSubGrPat_ItensRevPat"":11000,""DataAlt_ItensRevPat"":""2024-03-01"",""UsrAlt_ItensRevPat"":""ANA""}]}")
        Assert.Equal(2, CInt(api.Executar("SELECT Quantidade_ItensRevPat FROM ItensRevisaoPatrimonio WHERE NumPat_ItensRevPat = 11000 AND CodRevGer_ItensRevPat = 11001")))

        ' Deleting is refused while the asset revision has items, and the reason comes back in the
        ' response text.
        Assert.Contains("possui itens cadastrados", api.Postar("RevisaoPatrimonio/ExcluirDadosRevisaoPatrimonio", "{""numero_patrimonio"":11000,""codigo_revisao"":11001}"))
        ' An empty list removes the items. After that the delete succeeds, and both tables are
        ' empty for asset 11000.
        api.Postar("RevisaoPatrimonio/GravarItensRevisaoPatrimonio", "{""codigo_revisao"":11001,""numero_patrimonio"":11000,""itens_revisao"":[]}")
        api.Postar("RevisaoPatrimonio/ExcluirDadosRevisaoPatrimonio", "{""numero_patrimonio"":11000,""codigo_revisao"":11001}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM ItensRevisaoPatrimonio WHERE NumPat_ItensRevPat = 11000")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoPatrimonio WHERE NumPat_RevPat = 11000")))

        ' A new code pair, so the named-operation insert below can be counted on its own.
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (65140, 'Revisao 65140')")
        ' The same insert as operation 8, with the operation given by name (Inclusao).
        api.Postar("RevisaoPatrimonio/GravarDadosRevisaoPatrimonio", "{""tipo_operacao"":""Inclusao"",""dados_revisao"":{""numpat_revpat"":65140," &
            """codrevger_revpat"":65140,""frequtilizacao_revpat"":250,""antutilizacao_revpat"":20,""datainicial_revpat"":""2024-03-01"",""dataalt_revpat"":""2024-03-01""}}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoPatrimonio WHERE NumPat_RevPat = 65140 AND CodRevGer_RevPat = 65140")))
    End Sub

    ''' <summary>
    ''' An asset's revisions come with the general revision's description and the asset's input: all of them, those whose
    ''' description matches a pattern, and all but one revision code.
    ''' </summary>
    <Fact>
    Public Sub RevisoesDoAtivoComAsDescricoes()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('T22300', 'Trator 22300')")
        ' The asset points to input T22300 and has code TR1. Both appear in every row returned
        ' below.
        api.Executar("INSERT INTO Patrimonio (Num_Pat, Empresa_Pat, Obra_Pat, CodPat_Pat, CodIns_Pat) VALUES (22300, 22300, 'R2230', 'TR1', 'T22300')")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (22300, 'Revisao 250h'), (22301, 'Revisao 500h'), (22302, 'Lavagem')")
        ' Asset 22300 has three revisions and asset 22301 has one. The 22301 row must never
        ' appear, because every query passes 22300 as valor_param1.
        api.Executar("INSERT INTO RevisaoPatrimonio (NumPat_RevPat, CodRevGer_RevPat) VALUES (22300, 22300), (22300, 22301), (22300, 22302), (22301, 22300)")
        ' Each row becomes code, general description, input description and asset code, then the
        ' rows are sorted, so their order doesn't matter.
        Dim revisoes = Function(consultarPor As Integer, param2 As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("RevisaoPatrimonio/ConsultarDadosRevisaoPatrimonio",
            $"{{""consultar_por"":{consultarPor},""valor_param1"":""22300"",""valor_param2"":""{param2}""}}"))(0)("RevisaoPatrimonio").Skip(1).
            Select(Function(l) $"{l("CodRevGer_RevPat")} {l("Descricao_RevGer")} {l("Descr_ins")} {l("CodPat_Pat")}").OrderBy(Function(c) c)

        ' consultar_por 1 returns all of asset 22300's revisions, with valor_param2 left empty.
        Assert.Equal({"22300 Revisao 250h Trator 22300 TR1", "22301 Revisao 500h Trator 22300 TR1", "22302 Lavagem Trator 22300 TR1"}, revisoes(1, ""))
        ' consultar_por 2 uses valor_param2 as a description pattern. "Revisao%" keeps 22300 and
        ' 22301 and drops Lavagem. Only the leading code of each row is compared.
        Assert.Equal({"22300", "22301"}, revisoes(2, "Revisao%").Select(Function(r) r.Split(" "c)(0)))
        ' consultar_por 4 excludes the revision code given in valor_param2, so "22300" leaves
        ' 22301 and 22302.
        Assert.Equal({"22301", "22302"}, revisoes(4, "22300").Select(Function(r) r.Split(" "c)(0)))
    End Sub

    ''' <summary>An asset revision's items asked by item (type 1) come narrowed to that item's input.</summary>
    <Fact>
    Public Sub ItensDaRevisaoDoAtivoPorItem()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('70001', 'Filtro'), ('70002', 'Oleo')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U7000', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (70000, 'Motores')")
        ' Two items of the same asset and revision, with sequences 1 and 2 and inputs 70001 and
        ' 70002.
        api.Executar("INSERT INTO ItensRevisaoPatrimonio (NumPat_ItensRevPat, CodRevGer_ItensRevPat, NumSeq_ItensRevPat, CodIns_ItensRevPat, Quantidade_ItensRevPat, CodUn_ItensRevPat, CodSubGrPat_ItensRevPat) " &
                     "VALUES (70000, 70000, 1, '70001', 1, 'U7000', 70000), (70000, 70000, 2, '70002', 1, 'U7000', 70000)")

        ' codigo_item 70002 matches no sequence number here. The single row returned therefore
        ' shows that the filter is applied to the input code.
        Dim linhas = JArray.Parse(api.Postar("RevisaoPatrimonio/ConsultarItensRevisaoPatrimonio",
            "{""tipo_consulta"":1,""numero_patrimonio"":70000,""codigo_revisao"":70000,""codigo_item"":70002}"))(0).First.First.Skip(1)
        Assert.Equal({"70002"}, linhas.Select(Function(l) CStr(l("CodIns_ItensRevPat"))))
    End Sub

    ''' <summary>ConsultarItensRevisao asked by item (type 1) gives the asset's revision items narrowed to that item's input.</summary>
    <Fact>
    Public Sub ItensDaRevisaoPorItem()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('62001', 'Filtro'), ('62002', 'Oleo')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U6200', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (62000, 'Motores')")
        api.Executar("INSERT INTO ItensRevisaoPatrimonio (NumPat_ItensRevPat, CodRevGer_ItensRevPat, NumSeq_ItensRevPat, CodIns_ItensRevPat, Quantidade_ItensRevPat, CodUn_ItensRevPat, CodSubGrPat_ItensRevPat) " &
                     "VALUES (62000, 62000, 1, '62001', 1, 'U6200', 62000), (62000, 62000, 2, '62002', 1, 'U6200', 62000)")

        ' The same filter through ConsultarItensRevisao. codigo_item 62002 is compared with the
        ' input code, not with the sequence, which leaves the one row whose input is 62002.
        Dim linhas = JArray.Parse(api.Postar("RevisaoPatrimonio/ConsultarItensRevisao",
            "{""tipo_consulta"":1,""numero_patrimonio"":62000,""codigo_revisao"":62000,""codigo_item"":62002}"))(0).First.First.Skip(1)
        Assert.Equal({"62002"}, linhas.Select(Function(l) CStr(l("CodIns_ItensRevPat"))))
    End Sub
End Class
