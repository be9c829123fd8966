''' <summary>
''' Integration tests that seed a database through the shared ApiFixture with raw SQL, post JSON to
''' the GravarAcompanhamento endpoint, and read the written rows back with SQL to check the result.
''' Each test uses its own company code (94, 195, 196, 197), so rows left by other tests sharing the
''' "Api" collection never match its WHERE clauses. ContratoComDoisProdutos bundles the permission
''' calls, company, work, client, contract and two products that three of the tests need. The
''' refusal test edits the test user's permission row directly and sets it back in a Finally block,
''' so later tests keep their access.
''' </summary>
<Collection("Api")>
Public Class AcompanhamentoContratoVendaTests
    ''' <summary>
    ''' Fixture injected by xUnit for the "Api" collection; its database outlives each test, which
    ''' is why every test filters by its own company code.
    ''' </summary>
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A follow-up of an approved sale contract, sent again with its number, is approved (1) with the period, plate and quantity sent.</summary>
    <Fact>
    Public Sub AcompanhamentoAprovadoComAQuantidadeMedida()
        api.Permitir("OBMEDICAOVENDA")
        api.Permitir("OBACOMPVENDA")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (94, 'Concreteira 94')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (94, 'A9401', 'Usina 9401')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (94001, 'Construtora 94001')")
        ' The client code 94001 matches the Pessoas row above, and the contract runs through all
        ' of 2026, covering the March period posted below.
        api.Executar("INSERT INTO ContratoVenda (Empresa_conv, Obra_conv, NumContrato_conv, CodCli_conv, Status_conv, AdmCarteira_conv, MunicipioPorAcomp_conv, DataInicio_conv, DataFim_conv) VALUES (94, 'A9401', 1, 94001, 1, 0, 0, '2026-01-01', '2026-12-31')")
        api.Executar("INSERT INTO ProdutoContrato (Empresa_prdc, Obra_prdc, NumContrato_prdc, NumProd_prdc, VlrUnit_prdc) VALUES (94, 'A9401', 1, 9401, 300)")
        ' Follow-up 1 starts with Aprovado_acv 0 and a quantity of 5, so the asserted 1 and 8 can
        ' only come from the post.
        api.Executar("INSERT INTO AcompContratoVenda (Empresa_acv, Obra_acv, NumContrato_acv, NumAcomp_acv, DataAcomp_acv, Aprovado_acv, ObraVenda_acv) VALUES (94, 'A9401', 1, 1, '2026-03-01', 0, 'A9401')")
        api.Executar("INSERT INTO AcompProdContrato (Empresa_apc, Obra_apc, NumContrato_apc, NumProd_apc, NumAcomp_apc, QtdeAcomp_apc) VALUES (94, 'A9401', 1, 9401, 1, 5)")

        ' Sending NumAcompanhamento 1 targets the seeded follow-up; Status 1 in the body is what
        ' the test expects to see as Aprovado_acv 1.
        api.Postar("AcompanhamentoContratoVenda/GravarAcompanhamento", "{""NumAcompanhamento"":1,""Empresa"":94,""Obra"":""A9401"",""NumContrato"":1,""Status"":1,""PeriodoInicio"":""2026-03-01"",""PeriodoFim"":""2026-03-31""," &
            """ObservacaoParaEntrega"":""Portao 2"",""CaminhaoPlaca"":""ABC9401"",""UFPlaca"":""GO"",""ListaDeProdutos"":[{""NumeroProduto"":9401,""QtdAMedir"":8}]}")

        ' The scalar subquery assumes exactly one AcompProdContrato row for company 94; seeding a
        ' second product here would break this query rather than the code under test.
        Assert.Equal("1 ABC9401 8", api.Executar("SELECT CAST(Aprovado_acv AS VARCHAR) + ' ' + Placa_acv + ' ' + (SELECT CAST(CAST(QtdeAcomp_apc AS INT) AS VARCHAR) FROM AcompProdContrato WHERE Empresa_apc = 94) FROM AcompContratoVenda WHERE Empresa_acv = 94"))
    End Sub

    ''' <summary>A sale contract of company empresa, work obra, with its two products numbered empresa * 100 + 1 and + 2.</summary>
    Private Sub ContratoComDoisProdutos(empresa As Integer, obra As String)
        api.Permitir("OBMEDICAOVENDA")
        api.Permitir("OBACOMPVENDA")
        api.Executar($"INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES ({empresa}, 'Concreteira {empresa}')")
        api.Executar($"INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES ({empresa}, '{obra}', 'Usina {obra}')")
        ' {empresa}001 is text interpolation, not arithmetic: 195 gives client 195001, the same
        ' code used as CodCli_conv on the next line.
        api.Executar($"INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES ({empresa}001, 'Construtora {empresa}001')")
        api.Executar($"INSERT INTO ContratoVenda (Empresa_conv, Obra_conv, NumContrato_conv, CodCli_conv, Status_conv, AdmCarteira_conv, MunicipioPorAcomp_conv, DataInicio_conv, DataFim_conv) VALUES ({empresa}, '{obra}', 1, {empresa}001, 1, 0, 0, '2026-01-01', '2026-12-31')")
        For produto = 1 To 2
            ' Product numbers are empresa * 100 + produto, so company 195 gets 19501 and 19502,
            ' the NumeroProduto values its test posts.
            api.Executar($"INSERT INTO ProdutoContrato (Empresa_prdc, Obra_prdc, NumContrato_prdc, NumProd_prdc, VlrUnit_prdc) VALUES ({empresa}, '{obra}', 1, {empresa * 100 + produto}, 300)")
        Next
    End Sub

    ''' <summary>A new follow-up (no number) writes one follow-up row with its start date and a product row for each product sent.</summary>
    <Fact>
    Public Sub NovoAcompanhamentoGravadoComADataInicial()
        ContratoComDoisProdutos(195, "A19501")

        ' The body has no NumAcompanhamento, which is what makes this a new follow-up.
        api.Postar("AcompanhamentoContratoVenda/GravarAcompanhamento", "{""Empresa"":195,""Obra"":""A19501"",""NumContrato"":1,""Status"":0,""PeriodoInicio"":""2026-04-06"",""PeriodoFim"":""2026-04-30""," &
            """ObservacaoParaEntrega"":""Portao 1"",""CaminhaoPlaca"":""ABC1950"",""UFPlaca"":""GO"",""ListaDeProdutos"":[{""NumeroProduto"":19501,""QtdAMedir"":4},{""NumeroProduto"":19502,""QtdAMedir"":6}]}")

        ' CONVERT style 120 gives yyyy-mm-dd, so the date compares as text with the PeriodoInicio
        ' sent; a count of 1 shows only one header row was written.
        Assert.Equal("1 2026-04-06", api.Executar("SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CONVERT(VARCHAR(10), MAX(DataAcomp_acv), 120) FROM AcompContratoVenda WHERE Empresa_acv = 195"))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM AcompProdContrato WHERE Empresa_apc = 195")))
    End Sub

    ''' <summary>An existing follow-up sent with one of its products and a product it does not hold yet writes the new product's row.</summary>
    <Fact>
    Public Sub AcompanhamentoExistenteGravaONovoProduto()
        ContratoComDoisProdutos(196, "A19601")
        ' Follow-up 1 already holds product 19601 with quantity 5, while 19602 has no row until
        ' the post.
        api.Executar("INSERT INTO AcompContratoVenda (Empresa_acv, Obra_acv, NumContrato_acv, NumAcomp_acv, DataAcomp_acv, Aprovado_acv, ObraVenda_acv) VALUES (196, 'A19601', 1, 1, '2026-03-01', 0, 'A19601')")
        api.Executar("INSERT INTO AcompProdContrato (Empresa_apc, Obra_apc, NumContrato_apc, NumProd_apc, NumAcomp_apc, QtdeAcomp_apc) VALUES (196, 'A19601', 1, 19601, 1, 5)")

        api.Postar("AcompanhamentoContratoVenda/GravarAcompanhamento", "{""NumAcompanhamento"":1,""Empresa"":196,""Obra"":""A19601"",""NumContrato"":1,""Status"":0,""PeriodoInicio"":""2026-03-01"",""PeriodoFim"":""2026-03-31""," &
            """ObservacaoParaEntrega"":""Portao 2"",""CaminhaoPlaca"":""ABC1960"",""UFPlaca"":""GO"",""ListaDeProdutos"":[{""NumeroProduto"":19601,""QtdAMedir"":5},{""NumeroProduto"":19602,""QtdAMedir"":7}]}")

        ' Only the new product's row is checked; 19601 is resent with its unchanged quantity of 5.
        Assert.Equal(7, CInt(api.Executar("SELECT QtdeAcomp_apc FROM AcompProdContrato WHERE Empresa_apc = 196 AND NumProd_apc = 19602 AND NumAcomp_apc = 1")))
    End Sub

    ''' <summary>A new follow-up (no number) sent by a user who may only view follow-ups (OBACOMPVENDA 2) is refused and writes no row.</summary>
    <Fact>
    Public Sub NovoAcompanhamentoRecusadoSemPermissaoDeInclusao()
        ContratoComDoisProdutos(197, "A19701")
        ' This changes the shared permission row itself, so the Finally below must undo it even
        ' when an assertion fails.
        api.Executar("UPDATE UsrProg SET Atrib_up = 2 WHERE User_up = 'TESTES' AND Prog_up = 'OBACOMPVENDA'")
        Try
            ' The raw client is used instead of Postar so the response status can be read
            ' directly; the path carries the api/v1/ prefix itself.
            Dim resposta = api.Cliente.PostAsync("api/v1/AcompanhamentoContratoVenda/GravarAcompanhamento", New StringContent("{""Empresa"":197,""Obra"":""A19701"",""NumContrato"":1,""Status"":0,""PeriodoInicio"":""2026-04-06"",""PeriodoFim"":""2026-04-30""," &
                """ObservacaoParaEntrega"":""Portao 1"",""CaminhaoPlaca"":""ABC1970"",""UFPlaca"":""GO"",""ListaDeProdutos"":[{""NumeroProduto"":19701,""QtdAMedir"":4}]}", Text.Encoding.UTF8, "application/json")).Result

            Assert.Equal(Net.HttpStatusCode.Unauthorized, resposta.StatusCode)
            ' A count of zero for company 197 shows the refusal left no follow-up header behind.
            Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM AcompContratoVenda WHERE Empresa_acv = 197")))
        Finally
            ' Sets Atrib_up back to 126 so tests that run later with the same fixture keep their
            ' OBACOMPVENDA rights.
            api.Executar("UPDATE UsrProg SET Atrib_up = 126 WHERE User_up = 'TESTES' AND Prog_up = 'OBACOMPVENDA'")
        End Try
    End Sub
End Class
