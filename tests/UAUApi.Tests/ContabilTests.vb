Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ContabilTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' The balances of a company's accounts up to a month: the debits and credits of each month of that year up to
    ''' it, summed by account; later months and the entry types asked to be left out do not count. The month asked by a
    ''' day after the 12th (its last, 31 March) gives the same balances as by its 1st.
    ''' </summary>
    <Fact>
    Public Sub SaldoDeContasSomaDebitosECreditosAteOMes()
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 1, '1.1', 'D', 30, '2024-03-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 2, '1.1', 'D', 20, '2024-03-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 3, '1.1', 'C', 15, '2024-02-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 4, '1.1', 'D', 70, '2024-04-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 5, '1.1', 'C', 90, '2024-02-01', 2024, 9)")

        For Each mesAno In {"2024-03-01", "2024-03-31"}
            Dim texto = api.Postar("Contabil/ConsultarSaldoDeContas", "{""Empresa"":3,""MesAno"":""" & mesAno & """,""Tipo"":""9""}")
            Assert.Equal({"1.1 D 50 03/2024", "1.1 C 15 02/2024"}, JArray.Parse(texto).Select(
                Function(s) $"{s("Conta")} {s("CreditoDebito")} {CDec(s("Valor"))} {CDate(s("Mes")):MM/yyyy}"))
        Next
    End Sub

    ''' <summary>
    ''' The accounts of the chart a company uses in a year, by account or description pattern (either may match when both
    ''' are given) and no more than the limit asked; accounts of the chart's other years are left out.
    ''' </summary>
    <Fact>
    Public Sub ContasContabeisDaEmpresaNoAno()
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge, DataCad_mge) VALUES (13100, 2024, 13100, '2024-01-05'), (13100, 2023, 13100, '2023-01-05')")
        api.Executar("INSERT INTO PlanoContas (NumMsc_plc, Conta_plc, Ano_plc, Desc_plc, ResCnt_plc) VALUES (13100, '1', 2024, 'Ativo', 'ATV'), (13100, '1.1', 2024, 'Circulante', 'CIRC'), " &
                     "(13100, '2', 2024, 'Passivo', 'PAS'), (13100, '1.2', 2023, 'Antiga', 'ANT')")

        Dim contas = JArray.Parse(api.Postar("Contabil/ConsultarContasContabeis", "{""Empresa"":13100,""Ano"":2024,""Conta"":""1%"",""LimitarRetornoEm"":10}"))
        Assert.Equal({"13100 2024 1 Ativo ATV 05/01/2024", "13100 2024 1.1 Circulante CIRC 05/01/2024"},
                     contas.Select(Function(c) $"{c("Empresa")} {c("Ano")} {c("Conta")} {c("DescricaoConta")} {c("ResumoFiscal")} {CDate(c("DataCadastro")):dd/MM/yyyy}").OrderBy(Function(c) c))

        Dim porContaOuDescricao = JArray.Parse(api.Postar("Contabil/ConsultarContasContabeis", "{""Empresa"":13100,""Ano"":2024,""Conta"":""2%"",""DescricaoConta"":""Circ%"",""LimitarRetornoEm"":10}"))
        Assert.Equal({"1.1", "2"}, porContaOuDescricao.Select(Function(c) CStr(c("Conta"))).OrderBy(Function(c) c))

        Assert.Single(JArray.Parse(api.Postar("Contabil/ConsultarContasContabeis", "{""Empresa"":13100,""Ano"":2024,""LimitarRetornoEm"":1}")))
    End Sub

    ''' <summary>The standard entry descriptions of the universal type (0) and of type 1; other types are left out.</summary>
    <Fact>
    Public Sub HistoricoPadraoUniversalEDoTipoUm()
        api.Executar("INSERT INTO HistoricoPadrao (Codigo_cger, Desc_cger, Tipo_cger) VALUES ('H13000', 'Universal', 0), ('H13001', 'Contabil', 1), ('H13002', 'Outro tipo', 2)")

        Dim historicos = JArray.Parse(api.Postar("Contabil/ConsultarHistoricoPadrao", "{}"))

        Assert.Equal({"H13000 Universal", "H13001 Contabil"}, historicos.Select(Function(h) $"{h("Codigo")} {h("Descricao")}").
                     Where(Function(h) {"H13000", "H13001", "H13002"}.Contains(h.Split(" "c)(0))).OrderBy(Function(h) h))
    End Sub

    ''' <summary>
    ''' The categories of financial movements: the mobile list has the active ones only; the list by status has those of
    ''' the status asked (0 active, 1 inactive), or all for any other status.
    ''' </summary>
    <Fact>
    Public Sub CategoriasDeMovimentacaoFinanceiraPorStatus()
        api.Executar("INSERT INTO CategoriasDeMovFin (Codigo_cmf, Desc_cmf, AtInat_cmf) VALUES ('13000', 'Ativa', 0), ('13001', 'Inativa', 1)")
        Dim nossas = Function(texto As String) JArray.Parse(texto).Where(Function(c) {"13000", "13001"}.Contains(CStr(c("Codigo")))).
            Select(Function(c) $"{c("Codigo")} {c("Descricao")} {c("Status")}").OrderBy(Function(c) c).ToArray()

        Assert.Equal({"13000 Ativa 0"}, nossas(api.Postar("Contabil/ConsultarCategMovFinan", "{}")))
        Assert.Equal({"13001 Inativa 1"}, nossas(api.Postar("Contabil/ListarCategMovFinanPorStatus", "{""Status"":1}")))
        Assert.Equal({"13000 Ativa 0", "13001 Inativa 1"}, nossas(api.Postar("Contabil/ListarCategMovFinanPorStatus", "{""Status"":2}")))
    End Sub

    ''' <summary>Entry types to leave out that are not numbers are refused.</summary>
    <Fact>
    Public Sub SaldoDeContasComTipoNaoNumericoRecusado()
        Dim resposta = api.Cliente.PostAsync("api/v1/Contabil/ConsultarSaldoDeContas", New StringContent("{""Empresa"":31200,""MesAno"":""2024-03-01"",""Tipo"":""9,x""}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal(Net.HttpStatusCode.BadRequest, resposta.StatusCode)
        Assert.Contains("Valor no parâmetro -tipo- está incorreto ou inconsistente!", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>The societary entries count in the balances too, each kind of book by its own rows, and a type asked to be left out is left out of them as well.</summary>
    <Fact>
    Public Sub SaldoDeContasComLancamentosSocietarios()
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (31200, 1, '1.1', 'D', 10, '2024-03-01', 2024, 1)")
        api.Executar("INSERT INTO LancSocietario (Empresa_ls, Num_ls, Conta_ls, Acao_ls, ValLanc_ls, MesFisc_ls, Ano_ls, Tipo_ls) VALUES (31200, 1, '2.1', 'C', 7, '2024-02-01', 2024, 1), (31200, 2, '2.1', 'D', 4, '2024-02-01', 2024, 1), (31200, 3, '2.1', 'C', 90, '2024-02-01', 2024, 9)")

        Dim saldos = JArray.Parse(api.Postar("Contabil/ConsultarSaldoDeContas", "{""Empresa"":31200,""MesAno"":""2024-03-01"",""Tipo"":""9""}"))
        Assert.Equal({"1.1 D 10 03/2024", "2.1 C 7 02/2024", "2.1 D 4 02/2024"}, saldos.Select(
            Function(s) $"{s("Conta")} {s("CreditoDebito")} {CDec(s("Valor"))} {CDate(s("Mes")):MM/yyyy}").OrderBy(Function(s) s))
    End Sub

    ''' <summary>The income statement's groups are built on the shared connection, which each request has open.</summary>
    <Fact>
    Public Sub GruposDaDreNaConexaoCompartilhada()
        Dim grupos = api.Postar("RelatorioContabil/ConsultarGrupoDRE", "{""ano_fiscal"":2024,""numero_mascara"":1,""empresas"":""1"",""tipo_fechamento"":0,""tipo_lancamento"":0,""buscar_agrupadores"":false,""mes"":1}")

        Assert.StartsWith("[", grupos)
    End Sub
End Class
