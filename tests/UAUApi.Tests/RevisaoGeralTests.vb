''' <summary>
''' Exercises the general-revision endpoints from request to database. Each test seeds rows with
''' direct SQL through the fixture, calls a RevisaoGeral route with a hand-built JSON body, then
''' checks the reply or reads the tables back. The tests cover server-side numbering, the frequency
''' rule, item replacement, the delete guard, the lookups, and the transaction state after a refused
''' insert. The xUnit collection "Api" shares the fixture with the other classes in it and keeps
''' their tests from running in parallel. Each test uses its own range of codes, so one test's rows
''' don't match another test's queries.
''' </summary>
<Collection("Api")>
Public Class RevisaoGeralTests
    ''' <summary>
    ''' Injected by xUnit from the collection. It serves both to run SQL against the database the
    ''' API uses and to post requests to the API.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new general revision takes the code after the highest one and is saved under it; one sent with its operation named (Inclusao) is added too.</summary>
    <Fact>
    Public Sub RevisaoNovaRecebeOCodigoSeguinteAoMaior()
        ' Makes sure MAX is at least 8000 even on an empty table, so the expected code below is
        ' always defined.
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (8000, 'Troca de oleo', 250, 20)")
        ' Read just before the post. The API should number the new revision MAX + 1 (8001 if 8000
        ' is the highest) and send that code back as the response body.
        Dim maior = CInt(api.Executar("SELECT MAX(Codigo_RevGer) FROM RevisaoGeral"))

        ' tipo_operacao 8 is the numeric form of an insert. No codigo_revger is sent, so the code
        ' has to come from the server.
        Dim codigo = CInt(api.Postar("RevisaoGeral/GravarRevisaoGeral", "{""tipo_operacao"":8,""dados_revisao"":{""descricao_revger"":""Revisao 8000 km""," &
            """frequtilizacao_revger"":8000,""antutilizacao_revger"":500,""dataalt_revger"":""2024-03-01"",""usralt_revger"":""U8000""}}"))

        Assert.Equal(maior + 1, codigo)
        Assert.Equal("Revisao 8000 km", CStr(api.Executar($"SELECT Descricao_RevGer FROM RevisaoGeral WHERE Codigo_RevGer = {codigo}")))

        ' The same insert, with the operation given by name rather than by number. Only the row
        ' count is checked, not the code it got.
        api.Postar("RevisaoGeral/GravarRevisaoGeral", "{""tipo_operacao"":""Inclusao"",""dados_revisao"":{""descricao_revger"":""Revisao 65130""," &
            """frequtilizacao_revger"":6513,""antutilizacao_revger"":50,""dataalt_revger"":""2024-03-01"",""usralt_revger"":""U65130""}}")
        Assert.Equal(1, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Descricao_RevGer = 'Revisao 65130'")))
    End Sub

    ''' <summary>A revision with no usage frequency is told so and not saved.</summary>
    <Fact>
    Public Sub RevisaoSemFrequenciaNaoEGravada()
        ' frequtilizacao_revger is left out of the body, and the endpoint replies with the text
        ' "0".
        Assert.Equal("0", api.Postar("RevisaoGeral/GravarRevisaoGeral", "{""tipo_operacao"":8,""dados_revisao"":{""descricao_revger"":""Revisao 55300"",""antutilizacao_revger"":500,""dataalt_revger"":""2024-03-01"",""usralt_revger"":""U55300""}}"))
        ' The description is unique to this test, so a count of zero shows that nothing was
        ' inserted.
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Descricao_RevGer = 'Revisao 55300'")))
    End Sub

    ''' <summary>
    ''' Saving a revision's items replaces those it had; it can't be deleted while it has items, and is once they are
    ''' saved as none.
    ''' </summary>
    <Fact>
    Public Sub ItensSubstituemOsAnterioresEBloqueiamAExclusao()
        ' Seeds the input, unit and subgroup rows that the items refer to. Revision 11000 gets one
        ' item, O11000, which the save below must remove.
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('O11000', 'Oleo'), ('F11000', 'Filtro'), ('C11000', 'Correia')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('P1100', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (11001, 'Motores')")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11000, 'Revisao 11000')")
        api.Executar("INSERT INTO ItensRevisaoGeral (Codigo_ItemRevGer, CodRevGer_ItemRevGer, CodIns_ItemRevGer, Quantidade_ItemRevGer, CodUn_ItemRevGer, CodSubGrPat_ItemRevGer) VALUES (1, 11000, 'O11000', 1, 'P1100', 11001)")

        ' The list sent replaces the stored one: item 1 now points to F11000, and item 2 (C11000)
        ' is new.
        api.Postar("RevisaoGeral/GravarItensRevisaoGeral", "{""codigo_revisao"":11000,""itens_revisao"":[" &
            "{""Codigo_ItemRevGer"":1,""CodRevGer_ItemRevGer"":11000,""CodIns_ItemRevGer"":""F11000"",""Quantidade_ItemRevGer"":2,""CodUn_ItemRevGer"":""P1100"",""CodSubGrPat_ItemRevGer"":11001,""DataAlt_ItemRevGer"":""2024-03-01"",""UsrAlt_ItemRevGer"":""ANA""}," &
            "{""Codigo_ItemRevGer"":2,""CodRevGer_ItemRevGer"":11000,""CodIns_ItemRevGer"":""C11000"",""Quantidade_ItemRevGer"":1,""CodUn_ItemRevGer"":""P1100"",""CodSubGrPat_ItemRevGer"":11001,""DataAlt_ItemRevGer"":""2024-03-01"",""UsrAlt_ItemRevGer"":""ANA""}]}")
        ' MIN and MAX of the input codes give C11000 and F11000. Together with the count of 2
        ' below, this shows that O11000 is gone and no third row was kept.
        Assert.Equal("C11000,F11000", String.Join(",", {CStr(api.Executar("SELECT MIN(CodIns_ItemRevGer) FROM ItensRevisaoGeral WHERE CodRevGer_ItemRevGer = 11000")),
            CStr(api.Executar("SELECT MAX(CodIns_ItemRevGer) FROM ItensRevisaoGeral WHERE CodRevGer_ItemRevGer = 11000"))}))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ItensRevisaoGeral WHERE CodRevGer_ItemRevGer = 11000")))

        ' Delete is refused while items exist. The reason comes back in the response text.
        Assert.Contains("possui itens cadastrados", api.Postar("RevisaoGeral/ExcluirRevisao", "{""codigo_revisao"":11000}"))
        ' An empty list clears every item, and only that lets the next delete succeed.
        api.Postar("RevisaoGeral/GravarItensRevisaoGeral", "{""codigo_revisao"":11000,""itens_revisao"":[]}")
        api.Postar("RevisaoGeral/ExcluirRevisao", "{""codigo_revisao"":11000}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Codigo_RevGer = 11000")))
    End Sub

    ''' <summary>
    ''' Revisions by code and by a description pattern; a revision's items with their input, subgroup and unit descriptions,
    ''' all of them or one by its code.
    ''' </summary>
    <Fact>
    Public Sub RevisoesEItensComAsDescricoes()
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (22200, 'Revisao 22200 km'), (22201, 'Revisao 22201 horas'), (22202, 'Lavagem 22202')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('O22200', 'Oleo'), ('F22200', 'Filtro')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('L2220', 'Litro'), ('P2220', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (22200, 'Motores 22200')")
        api.Executar("INSERT INTO ItensRevisaoGeral (Codigo_ItemRevGer, CodRevGer_ItemRevGer, CodIns_ItemRevGer, Quantidade_ItemRevGer, CodUn_ItemRevGer, CodSubGrPat_ItemRevGer) VALUES " &
                     "(1, 22200, 'O22200', 4, 'L2220', 22200), (2, 22200, 'F22200', 1, 'P2220', 22200)")
        ' Takes the first element of the response array and the value of its first property, then
        ' skips that value's first entry. Only the entries after it are read as rows.
        Dim linhas = Function(rota As String, json As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("RevisaoGeral/" & rota, json))(0).First.First.Skip(1)
        ' The codes are sorted, so the check doesn't depend on the order in which the API returns
        ' rows.
        Dim revisoes = Function(consultarPor As Integer, filtro As String) linhas("ConsultarRevisao", $"{{""consultar_por"":{consultarPor},""filtro_pesquisa"":""{filtro}""}}").
            Select(Function(l) CInt(l("Codigo_RevGer"))).OrderBy(Function(c) c)
        Dim itens = Function(tipo As Integer) linhas("ConsultarItensRevisaoGeral", $"{{""tipo_consulta"":{tipo},""codigo_revisao"":22200,""codigo_item"":2}}").
            Select(Function(l) $"{l("Descr_ins")} {l("Descricao_SubGrPat")} {l("Descricao_Un")}").OrderBy(Function(c) c)

        ' consultar_por 0 filters by code, so "22202" returns only that revision.
        Assert.Equal({22202}, revisoes(0, "22202"))
        ' consultar_por 1 matches the description against a pattern. "Revisao 2220%" takes 22200
        ' and 22201 but not "Lavagem 22202".
        Assert.Equal({22200, 22201}, revisoes(1, "Revisao 2220%"))
        ' tipo_consulta 0 returns both items of revision 22200, each joined to its input, subgroup
        ' and unit descriptions.
        Assert.Equal({"Filtro Motores 22200 Peca", "Oleo Motores 22200 Litro"}, itens(0))
        ' tipo_consulta 1 narrows the result to codigo_item 2, the Filtro row in pieces.
        Assert.Equal({"Filtro Motores 22200 Peca"}, itens(1))
    End Sub

    ''' <summary>
    ''' A new revision the table refuses (no user) answers an error and leaves no transaction open on the site's thread
    ''' that took it: the revisions altered between such refusals, whichever of the site's threads takes them, are all
    ''' committed.
    ''' </summary>
    <Fact>
    Public Sub RevisaoRecusadaPelaTabelaNaoDeixaATransacaoAberta()
        ' Fifteen existing revisions, one for each round, to be altered between the refusals.
        For codigo = 23501 To 23515
            api.Executar($"INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES ({codigo}, 'Revisao {codigo}', 2350, 50)")
        Next

        For codigo = 23501 To 23515
            ' Uses the raw client instead of Postar, so the status code of the failing call can be
            ' read. usralt_revger is left out, so the table refuses the row. .Result blocks until
            ' the response arrives.
            Dim recusada = api.Cliente.PostAsync("api/v1/RevisaoGeral/GravarRevisaoGeral", New StringContent("{""tipo_operacao"":8,""dados_revisao"":{" &
                """descricao_revger"":""Revisao 23500"",""frequtilizacao_revger"":2350,""antutilizacao_revger"":50,""dataalt_revger"":""2024-03-01""}}",
                Text.Encoding.UTF8, "application/json")).Result
            Assert.Equal(Net.HttpStatusCode.InternalServerError, recusada.StatusCode)

            ' If a refused insert had left a transaction open on the thread serving it, this
            ' alteration could stay uncommitted; the count below would then fall short of 15.
            api.Postar("RevisaoGeral/GravarRevisaoGeral", "{""tipo_operacao"":""Alteracao"",""dados_revisao"":{""codigo_revger"":" & codigo & "," &
                """descricao_revger"":""Revisao " & codigo & " alterada"",""frequtilizacao_revger"":2350,""antutilizacao_revger"":50,""dataalt_revger"":""2024-03-01"",""usralt_revger"":""U23501""}}")
        Next

        ' All 15 alterations must be visible, and none of the refused inserts may be.
        Assert.Equal(15, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Codigo_RevGer BETWEEN 23501 AND 23515 AND Descricao_RevGer LIKE '% alterada'")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Descricao_RevGer = 'Revisao 23500'")))
    End Sub
End Class
