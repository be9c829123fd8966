Imports System.Globalization
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class CaixaObraTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A supplier's balance in a period sums the work's cash entries paid in that period, and no other.</summary>
    <Fact>
    Public Sub SaldoDoFornecedorSomaOsLancamentosPagosNoPeriodo()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (1200, 'Doze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (1200, 'CX1', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (1200, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX1200', 'Cimento')")
        For Each lancamento In {"C"",""Quantidade"":2,""Preco"":50,""DataPagamento"":""2024-03-10", "D"",""Quantidade"":1,""Preco"":7,""DataPagamento"":""2024-04-02"}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":1200,""CodigoEmpresa"":1200,""CodigoObra"":""CX1"",""CodigoInsumo"":""CX1200"",""Usuario"":""ROOT"",""Tipo"":""" & lancamento & """}")
        Next

        Dim saldo = api.Postar("CaixaObra/ConsultaSaldoFornecedor", "{""Fornecedor"":1200,""Empresa"":1200,""Obra"":""CX1"",""InicioPeriodo"":""2024-03-01"",""TerminoPeriodo"":""2024-03-31""}")
        Assert.Equal(100.0, Double.Parse(saldo, CultureInfo.InvariantCulture))
    End Sub

    ''' <summary>The requests of a work's cash that wait for approval are grouped by their due day, whatever their time.</summary>
    <Fact>
    Public Sub SolicitacoesPendentesAgrupadasPeloDiaDoVencimento()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (1201, 'Doze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (1201, 'CX2', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (1201, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX1201', 'Areia')")
        For Each solicitacao In {"300,""Vencimento"":""2024-05-10T09:00:00", "80,""Vencimento"":""2024-05-10", "50,""Vencimento"":""2024-05-11"}
            api.Postar("CaixaObra/GravarSolicitacaoCaixaObra", "{""Empresa"":1201,""Obra"":""CX2"",""Pessoa"":1201,""CodigoInsumo"":""CX1201"",""UsuarioSolicitacao"":""ROOT"",""Valor"":" & solicitacao & """}")
        Next

        Dim grupos = JArray.Parse(api.Postar("CaixaObra/ConsultarSolicitacaoCaixaObraAgrupada", "{""EmpObra"":""1201|CX2"",""DtVencimento"":""2024-05-10"",""usuarioAprovacao"":""ROOT""}"))
        Assert.Equal({"380 2"}, grupos.Select(Function(g) $"{g.Value(Of Double)("valor")} {g("quantidade")}"))
    End Sub

    ''' <summary>A work cash entry with no financial link is deleted; one tied to a bank account stays, with the reason answered.</summary>
    <Fact>
    Public Sub LancamentoSemVinculoFinanceiroEExcluido()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (11090, 'Onze mil')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (11090, 'CX11', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (11090, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX11090', 'Cimento')")
        For Each preco In {50, 70}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":11090,""CodigoEmpresa"":11090,""CodigoObra"":""CX11"",""CodigoInsumo"":""CX11090"",""Usuario"":""ROOT""," &
                """Tipo"":""D"",""Quantidade"":1,""Preco"":" & preco & ",""DataPagamento"":""2024-03-10""}")
        Next
        Dim numero = Function(preco As Integer) CInt(api.Executar($"SELECT Num_Cx FROM CaixaObra WHERE Empresa_Cx = 11090 AND Preco_Cx = {preco}"))
        Dim vinculado = numero(70)
        api.Executar($"UPDATE CaixaObra SET Banco_Cx = 1 WHERE Num_Cx = {vinculado}")

        Dim excluir = Function(caixa As Integer) JObject.Parse(api.Postar("CaixaObra/DeletarLancamentoCaixaObra", "{""NumeroCaixa"":" & caixa & ",""Usuario"":""ROOT""}"))
        Assert.True(excluir(numero(50)).Value(Of Boolean)("Sucesso"))
        Assert.Contains("controle financeiro", excluir(vinculado).Value(Of String)("Mensagem"))

        Assert.Equal(vinculado, CInt(api.Executar("SELECT Num_Cx FROM CaixaObra WHERE Empresa_Cx = 11090")))
    End Sub

    ''' <summary>Approving a cash request records an approval (status 0) by the user, whose number is answered.</summary>
    <Fact>
    Public Sub AprovacaoDaSolicitacaoGravadaComSeuNumero()
        Dim resposta = JObject.Parse(api.Postar("CaixaObra/AprovarSolicitacao", "{""Empresa"":11091,""Obra"":""CX12"",""NumeroProcesso"":3,""NumeroSolicitacao"":11091,""UsuarioAprovacao"":""ANA""}"))

        Assert.True(resposta.Value(Of Boolean)("Sucesso"))
        Assert.Equal("ANA 0 3", CStr(api.Executar($"SELECT Usuario_ApCx + ' ' + CAST(Status_ApCx AS VARCHAR) + ' ' + CAST(NumProc_ApCx AS VARCHAR) FROM AprovacaoCaixaObra WHERE Num_ApCx = {resposta.Value(Of Integer)("Mensagem")} AND Num_SolCx = 11091")))
    End Sub

    ''' <summary>Refusing a cash request records a refusal (status 1) by the user, and the entry tied to the request is let go of it.</summary>
    <Fact>
    Public Sub RecusaDaSolicitacaoGravadaESoltaOLancamento()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (11093, 'Onze mil')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (11093, 'CX13', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (11093, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX11093', 'Cimento')")
        api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":11093,""CodigoEmpresa"":11093,""CodigoObra"":""CX13"",""CodigoInsumo"":""CX11093"",""Usuario"":""ROOT""," &
            """Tipo"":""D"",""Quantidade"":1,""Preco"":40,""DataPagamento"":""2024-03-10""}")
        api.Executar("UPDATE CaixaObra SET SolReembolso_Cx = 11092 WHERE Empresa_Cx = 11093")

        Dim resposta = JObject.Parse(api.Postar("CaixaObra/RecusarSolicitacao", "{""dadosRecusaSolicitacao"":[{""numSolicitacao"":11092,""usuarioAprovacao"":""BIA""}]}"))

        Assert.True(resposta.Value(Of Boolean)("Sucesso"))
        Assert.Equal("BIA 1", CStr(api.Executar("SELECT Usuario_ApCx + ' ' + CAST(Status_ApCx AS VARCHAR) FROM AprovacaoCaixaObra WHERE Num_SolCx = 11092")))
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM CaixaObra WHERE Empresa_Cx = 11093 AND SolReembolso_Cx IS NOT NULL")))
    End Sub

    ''' <summary>A supplier's total balance at a work counts every cash entry, whatever its date: credits less debits.</summary>
    <Fact>
    Public Sub SaldoTotalDoFornecedorSomaTodosOsLancamentos()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (16010, 'Dezesseis mil')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (16010, 'CX16', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (16010, 'Fornecedor 16010')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX16010', 'Areia')")
        For Each lancamento In {"C"",""Quantidade"":2,""Preco"":50,""DataPagamento"":""2024-03-10", "D"",""Quantidade"":1,""Preco"":7,""DataPagamento"":""2025-08-02"}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":16010,""CodigoEmpresa"":16010,""CodigoObra"":""CX16"",""CodigoInsumo"":""CX16010"",""Usuario"":""ROOT"",""Tipo"":""" & lancamento & """}")
        Next

        Dim saldo = api.Postar("CaixaObra/RetornarSaldoTotalFornecedor", "{""Fornecedor"":16010,""CodigoEmpresa"":16010,""CodigoObra"":""CX16""}")
        Assert.Equal(93.0, Double.Parse(saldo, CultureInfo.InvariantCulture))
    End Sub

    ''' <summary>A supplier's statement of a work's cash in a period: the entries paid in it, each with its total and input.</summary>
    <Fact>
    Public Sub ExtratoDoFornecedorTrazOsLancamentosDoPeriodo()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (16011, 'Dezesseis mil e onze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (16011, 'CX17', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (16011, 'Fornecedor 16011')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX16011', 'Brita')")
        For Each lancamento In {"C"",""Quantidade"":3,""Preco"":20,""DataPagamento"":""2024-03-10", "D"",""Quantidade"":1,""Preco"":7,""DataPagamento"":""2024-04-02"}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":16011,""CodigoEmpresa"":16011,""CodigoObra"":""CX17"",""CodigoInsumo"":""CX16011"",""Usuario"":""ROOT"",""Tipo"":""" & lancamento & """}")
        Next

        Dim linhas = JArray.Parse(api.Postar("CaixaObra/ConsultarExtratoCaixaObra", "{""Empresa"":16011,""Obra"":""CX17"",""CodigoPessoa"":16011,""PeriodoInicial"":""2024-03-01"",""PeriodoFinal"":""2024-03-31""}"))
        Assert.Equal({"C 60 Brita"}, linhas.Select(Function(l) $"{l("Tipo")} {CDec(l("Total"))} {l("Insumo")}"))
    End Sub

    ''' <summary>Puts in the company, work (CXnn), supplier and input (CXnnnnn) of a work's cash under the code given.</summary>
    Private Sub Cadastros(codigo As Integer)
        api.Executar($"INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES ({codigo}, 'Caixa {codigo}')")
        api.Executar($"INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES ({codigo}, 'CX{codigo \ 1000}', 'Obra {codigo}')")
        api.Executar($"INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES ({codigo}, 'Fornecedor {codigo}')")
        api.Executar($"INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX{codigo}', 'Insumo {codigo}')")
    End Sub

    Private Sub Lancar(codigo As Integer, tipo As String, quantidade As Integer, preco As Integer, pagamento As Date)
        api.Postar("CaixaObra/GravarLancamentoCaixaObra", $"{{""CodigoPessoa"":{codigo},""CodigoEmpresa"":{codigo},""CodigoObra"":""CX{codigo \ 1000}"",""CodigoInsumo"":""CX{codigo}"",""Usuario"":""ROOT""," &
            $"""Tipo"":""{tipo}"",""Quantidade"":{quantidade},""Preco"":{preco},""DataPagamento"":""{pagamento:yyyy-MM-dd}""}}")
    End Sub

    ''' <summary>
    ''' A supplier's cash entries (C 100 two months ago, D 30 and C 20 last month, D 5 this month): all of them listed; last
    ''' month's with the balance before it; and the dashboard of the last two months, with its totals and the balance of all.
    ''' </summary>
    <Fact>
    Public Sub LancamentosExtratoDoMesEPainelDoFornecedor()
        Cadastros(21060)
        Dim mes = New Date(Today.Year, Today.Month, 1)
        Lancar(21060, "C", 1, 100, mes.AddMonths(-2).AddDays(9))
        Lancar(21060, "D", 1, 30, mes.AddMonths(-1).AddDays(4))
        Lancar(21060, "C", 2, 10, mes.AddMonths(-1).AddDays(19))
        Lancar(21060, "D", 1, 5, mes)
        Dim pedido = "{""Empresa"":21060,""Obra"":""CX21"",""CodigoPessoa"":21060,"

        Dim lancamentos = JArray.Parse(api.Postar("CaixaObra/ConsultarLancamentos", pedido & """EmpresasObras"":""""}"))
        Assert.Equal({"C 100", "C 20", "D 30", "D 5"}, lancamentos.Select(Function(l) $"{l("Tipo")} {CDec(l("Total"))}").OrderBy(Function(l) l))
        Dim extrato = JObject.Parse(api.Postar("CaixaObra/ConsultarExtratoSaldoMesCaixaObra", pedido & $"""PeriodoInicial"":""{mes.AddMonths(-1):yyyy-MM-dd}"",""PeriodoFinal"":""{mes.AddDays(-1):yyyy-MM-dd}""}}"))
        Assert.Equal("100 -10 2", $"{CDec(extrato("SaldoAnterior"))} {CDec(extrato("SaldoAtual"))} {extrato("Lancamentos").Count()}")
        Dim painel = JObject.Parse(api.Postar("CaixaObra/BuscarDadosDashboard", pedido & """Meses"":2,""EmpresasObras"":""""}"))
        Assert.Equal("20 35 -15 85 2", $"{CDec(painel("Entradas"))} {CDec(painel("Saidas"))} {CDec(painel("Saldo"))} {CDec(painel("SaldoAtual"))} {painel("ItemsAgrupadosMensal").Count()}")
    End Sub

    ''' <summary>
    ''' A supplier's cash requests (300 approved, 80 pending): both listed with their situation (0 approved, -1 pending); one
    ''' asked by its key; the pending ones due from a date, with the supplier's balance (C 2 x 10 less d 1 x 5); and one by
    ''' key whether approved or not.
    ''' </summary>
    <Fact>
    Public Sub SolicitacoesDoFornecedorComSituacaoESaldo()
        Cadastros(21070)
        For Each solicitacao In {"300,""Vencimento"":""2024-05-10", "80,""Vencimento"":""2024-05-20"}
            api.Postar("CaixaObra/GravarSolicitacaoCaixaObra", "{""Empresa"":21070,""Obra"":""CX21"",""Pessoa"":21070,""CodigoInsumo"":""CX21070"",""UsuarioSolicitacao"":""ROOT"",""Valor"":" & solicitacao & """}")
        Next
        Dim numero = Function(quanto As Integer) CInt(api.Executar($"SELECT Num_SolCx FROM SolicitacaoCaixaObra WHERE CodPes_SolCx = 21070 AND Valor_SolCx = {quanto}"))
        api.Executar($"INSERT INTO AprovacaoCaixaObra (Num_SolCx, Status_ApCx, Usuario_ApCx) VALUES ({numero(300)}, 0, 'ANA')")
        Lancar(21070, "C", 2, 10, #2024-05-02#)
        Lancar(21070, "D", 1, 5, #2024-05-03#)

        Dim todas = JArray.Parse(api.Postar("CaixaObra/ConsultarSolicitacaoCXOPorFornecedor", "{""CodigoFornecedor"":21070}"))
        Assert.Equal({"300 0 Insumo 21070", "80 -1 Insumo 21070"}, todas.Select(Function(s) $"{CDec(s("Valor"))} {s("Situacao")} {s("Insumo")}").OrderByDescending(Function(s) s.Length))
        Dim uma = JObject.Parse(api.Postar("CaixaObra/ConsultarSolicitacaoDetalheCxoPorFornecedor", $"{{""CodigoFornecedor"":21070,""CodEmpresa"":21070,""CodObra"":""CX21"",""CodSolicitacao"":{numero(80)}}}"))
        Assert.Equal("80 Obra 21070", $"{CDec(uma("Valor"))} {uma("Obra")}")
        ' The detailed request answers its value and balance as text, written in the site's culture (pt-BR).
        Dim valor = Function(texto As JToken) Double.Parse(CStr(texto), New CultureInfo("pt-BR"))
        Dim pendentes = JArray.Parse(api.Postar("CaixaObra/ConsultarSolicitacaoCaixaObraDetalhado", "{""Empresa"":21070,""Obra"":""CX21"",""Fornecedor"":""21070"",""DtVencimento"":""2024-05-01""}"))
        Assert.Equal({$"{numero(80)} 80 15 Fornecedor 21070"}, pendentes.Select(Function(s) $"{s("codigo")} {valor(s("valor"))} {valor(s("saldoFornecedor"))} {s("nomeFornecedor")}"))
        Dim porChave = JObject.Parse(api.Postar("CaixaObra/ConsultarSolicitacaoCaixaObraPorChave", $"{{""CodEmpresa"":""21070"",""CodObra"":""CX21"",""CodSolicitacao"":""{numero(300)}""}}"))
        Assert.Equal(300.0, valor(porChave("valor")))
    End Sub

    ''' <summary>
    ''' The active, confirmed inputs with a CAP found by part of their code or name, a page at a time in category and code
    ''' order, with the number of pages.
    ''' </summary>
    <Fact>
    Public Sub InsumosDoCaixaPorTextoEPagina()
        api.Executar("INSERT INTO CAP (Codigo_cger, Desc_cger) VALUES ('CAP21080', 'Cap 21080')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins, Cap_ins, AtInat_ins, Conf_ins) VALUES " &
                     "('IC21081', 'Tijolo 21080', 'UN', 'CAP21080', 0, 1), ('IC21082', 'Telha 21080', 'UN', 'CAP21080', 0, 1), ('IC21083', 'Inativo 21080', 'UN', 'CAP21080', 1, 1), ('IC21084', 'Sem cap 21080', 'UN', NULL, 0, 1)")
        Dim pagina = Function(numero As Integer) JObject.Parse(api.Postar("CaixaObra/ConsultarInsumosCaixaObra", "{""SearchText"":""21080"",""Page"":" & numero & ",""PageSize"":1}"))

        Assert.Equal("IC21081 Tijolo 21080 SEM CATEGORIA 2", $"{pagina(1)("Lista")(0)("Codigo")} {pagina(1)("Lista")(0)("Descricao")} {pagina(1)("Lista")(0)("Categoria")} {pagina(1)("TotalPage")}")
        Assert.Equal({"IC21082"}, pagina(2)("Lista").Select(Function(i) CStr(i("Codigo"))))
    End Sub

    ''' <summary>The phone app's settings of the work's cash: the CAP, history and financial category set for it.</summary>
    <Fact>
    Public Sub ConfiguracoesDoCaixaParaOCelular()
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfMobile', 'wCapCO', 'CAP21090'), ('ConfMobile', 'wHistoricoCO', 'H21090'), ('ConfMobile', 'wCatMovFinancCO', 'M21090')")
        Try
            Dim config = JObject.Parse(api.Postar("CaixaObra/ConsultarConfigsCaixaObraMobile", "{}"))
            Assert.Equal("CAP21090 H21090 M21090", $"{config("CAP")} {config("Historico")} {config("CategoriaMovimentacao")}")
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfMobile' AND Valor_cfg LIKE '%21090'")
        End Try
    End Sub

    ''' <summary>
    ''' A cash request with no due date is refused; one with expenses is a reimbursement, which may not go past the
    ''' supplier's negative balance: against a debit of 500, 600 is refused and 300 saved as a reimbursement, the expense
    ''' tied to it.
    ''' </summary>
    <Fact>
    Public Sub ReembolsoNaoPassaDoSaldoNegativo()
        Cadastros(31640)
        Lancar(31640, "D", 1, 500, #2024-03-10#)
        Dim despesa = CInt(api.Executar("SELECT Num_Cx FROM CaixaObra WHERE Empresa_Cx = 31640"))
        Dim solicitar = Function(campos As String) JObject.Parse(api.Postar("CaixaObra/GravarSolicitacaoCaixaObra", "{""Empresa"":31640,""Obra"":""CX31"",""Pessoa"":31640,""CodigoInsumo"":""CX31640"",""UsuarioSolicitacao"":""ROOT""," & campos & "}"))

        Assert.Contains("'Dt. vencimento' é de preenchimento obrigatório", CStr(solicitar("""Valor"":100")("Mensagem")))
        Dim recusada = solicitar("""Valor"":600,""Vencimento"":""2024-05-10"",""Despesas"":[" & despesa & "]")
        Assert.Equal("False O Valor de uma solicitação de reembolso deve ser igual ou menor ao valor do saldo negativo atual.", $"{recusada("Sucesso")} {recusada("Mensagem")}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM SolicitacaoCaixaObra WHERE Empresa_SolCx = 31640")))

        Assert.True(solicitar("""Valor"":300,""Vencimento"":""2024-05-10"",""Despesas"":[" & despesa & "]").Value(Of Boolean)("Sucesso"))
        Assert.Equal("300 1", CStr(api.Executar($"SELECT CAST(CAST(Valor_SolCx AS INT) AS VARCHAR) + ' ' + CAST(Reembolso_SolCx AS VARCHAR) FROM SolicitacaoCaixaObra INNER JOIN CaixaObra ON SolReembolso_Cx = Num_SolCx WHERE Num_Cx = {despesa}")))
    End Sub

    ''' <summary>
    ''' A cash entry is not put in with an input the general inputs lack (the phone app's CAP set: without it the input's
    ''' own CAP is read first, and the missing row fails), nor with a negative quantity; one tied to a payment process can be
    ''' neither changed nor deleted, and keeps its price.
    ''' </summary>
    <Fact>
    Public Sub LancamentoRecusadoPorInsumoQuantidadeOuProcessoVinculado()
        Cadastros(31830)
        Lancar(31830, "D", 1, 40, #2024-03-10#)
        Dim numero = CInt(api.Executar("SELECT Num_Cx FROM CaixaObra WHERE Empresa_Cx = 31830"))
        api.Executar($"INSERT INTO CaixaProc (NumProc_CxProc, NumCx_CxProc, Origem_CxProc, ValorProc_CxProc) VALUES (31830, {numero}, 0, 40)")
        Dim gravar = Function(campos As String) JObject.Parse(api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":31830,""CodigoEmpresa"":31830,""CodigoObra"":""CX31"",""Usuario"":""ROOT""," &
            """Tipo"":""D"",""Preco"":50,""DataPagamento"":""2024-03-10""," & campos & "}"))("Mensagem").ToString()

        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfMobile', 'wCapCO', 'CAP31830')")
        Try
            Assert.Contains("Código do insumo ( CX31839 ) não existe em insumos geral.", gravar("""CodigoInsumo"":""CX31839"",""Quantidade"":1"))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfMobile' AND Configuracao_cfg = 'wCapCO'")
        End Try
        Assert.Contains("Tipo de dado inválido!", gravar("""CodigoInsumo"":""CX31830"",""Quantidade"":-1"))
        Assert.Contains("Esse campo não pode ser alterado, pois a despesa já foi vinculada a um processo!", gravar($"""NumeroCaixa"":{numero},""CodigoInsumo"":""CX31830"",""Quantidade"":1"))
        Assert.Contains("Esta despesa não pode ser removida pois já foi vinculada a um processo!",
            JObject.Parse(api.Postar("CaixaObra/DeletarLancamentoCaixaObra", "{""NumeroCaixa"":" & numero & ",""Usuario"":""ROOT""}"))("Mensagem").ToString())
        Assert.Equal("40", CStr(api.Executar("SELECT CAST(CAST(Preco_Cx AS INT) AS VARCHAR) FROM CaixaObra WHERE Empresa_Cx = 31830")))
    End Sub

    ''' <summary>
    ''' A reimbursement saved again with fewer expenses lets go of the one left out: tied to two debits, then to one of
    ''' them, only that one stays tied to the request.
    ''' </summary>
    <Fact>
    Public Sub ReembolsoRegravadoSoltaADespesaRetirada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32761, 'Empresa 32761' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32761)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32761, 'CX60', 'Obra 60000')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (60000, 'Fornecedor 60000')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX60000', 'Insumo 60000')")
        For Each dia In {10, 11}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":60000,""CodigoEmpresa"":32761,""CodigoObra"":""CX60"",""CodigoInsumo"":""CX60000"",""Usuario"":""ROOT""," &
                $"""Tipo"":""D"",""Quantidade"":1,""Preco"":500,""DataPagamento"":""2024-03-{dia}""}}")
        Next
        Dim despesa = Function(ordem As String) CInt(api.Executar($"SELECT {ordem}(Num_Cx) FROM CaixaObra WHERE Empresa_Cx = 32761"))
        Dim solicitar = Sub(campos As String) api.Postar("CaixaObra/GravarSolicitacaoCaixaObra", "{""Empresa"":32761,""Obra"":""CX60"",""Pessoa"":60000,""CodigoInsumo"":""CX60000"",""UsuarioSolicitacao"":""ROOT""," &
            """Valor"":300,""Vencimento"":""2024-05-10""," & campos & "}")

        solicitar($"""Despesas"":[{despesa("MIN")},{despesa("MAX")}]")
        Dim numero = CInt(api.Executar("SELECT Num_SolCx FROM SolicitacaoCaixaObra WHERE Empresa_SolCx = 32761"))
        solicitar($"""NumeroSolicitacao"":{numero},""Despesas"":[{despesa("MIN")}]")

        Assert.Equal($"1 {despesa("MIN")}", CStr(api.Executar($"SELECT CAST(COUNT(*) AS VARCHAR) + ' ' + CAST(MAX(Num_Cx) AS VARCHAR) FROM CaixaObra WHERE SolReembolso_Cx = {numero}")))
    End Sub

    ''' <summary>The pending cash requests grouped for approval are none for a user without the right to approve them.</summary>
    <Fact>
    Public Sub SolicitacoesAgrupadasSoParaQuemPodeAprovar()
        Cadastros(31940)
        api.Postar("CaixaObra/GravarSolicitacaoCaixaObra", "{""Empresa"":31940,""Obra"":""CX31"",""Pessoa"":31940,""CodigoInsumo"":""CX31940"",""UsuarioSolicitacao"":""ROOT"",""Valor"":70,""Vencimento"":""2024-06-10""}")
        api.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U31940', 'Sem direito 31940', 0)")
        Dim grupos = Function(usuario As String) JArray.Parse(api.Postar("CaixaObra/ConsultarSolicitacaoCaixaObraAgrupada", "{""EmpObra"":""31940|CX31"",""DtVencimento"":""2024-06-10"",""usuarioAprovacao"":""" & usuario & """}"))

        Assert.Empty(grupos("U31940"))
        Assert.Equal({"70 1"}, grupos("ROOT").Select(Function(g) $"{g.Value(Of Double)("valor")} {g("quantidade")}"))
    End Sub

    ''' <summary>With the company's WHistoricoContabil written "Sim", an entry changed to an empty history is refused and keeps its history.</summary>
    <Fact>
    Public Sub AlteracaoSemHistoricoComHistoricoObrigatorioEscritoSimERecusada()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 32756, 'Empresa 32756' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 32756)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32756, 'CX591', 'Obra 59100')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (59100, 'Fornecedor 59100')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('CX59100', 'Insumo 59100')")
        Dim gravar = Function(numero As Integer) JObject.Parse(api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":59100,""CodigoEmpresa"":32756,""CodigoObra"":""CX591"",""CodigoInsumo"":""CX59100""," &
            $"""Usuario"":""ROOT"",""Tipo"":""D"",""Quantidade"":1,""Preco"":40,""DataPagamento"":""2024-03-10"",""NumeroCaixa"":{numero}}}"))("Mensagem").ToString()
        gravar(0)
        api.Executar("UPDATE CaixaObra SET HistLanc_cx = 'H59100' WHERE Empresa_Cx = 32756")
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (32756, 0, 0, 'WHistoricoContabil', 'Sim')")

        Assert.Contains("Para a empresa 32756, histórico contábil não pode ser vazio!", gravar(CInt(api.Executar("SELECT Num_Cx FROM CaixaObra WHERE Empresa_Cx = 32756"))))
        Assert.Equal("H59100", CStr(api.Executar("SELECT HistLanc_cx FROM CaixaObra WHERE Empresa_Cx = 32756")))
    End Sub

    ''' <summary>A cash entry changed from the phone app keeps who put it in and when, and records who changed it.</summary>
    <Fact>
    Public Sub LancamentoAlteradoMantemQuemCadastrou()
        Cadastros(13800)
        Lancar(13800, "D", 1, 40, #2024-03-10#)
        Dim numero = CInt(api.Executar("SELECT Num_Cx FROM CaixaObra WHERE Empresa_Cx = 13800"))
        api.Executar($"UPDATE CaixaObra SET UsrCad_Cx = 'ANA', DataCad_Cx = '2024-03-01' WHERE Num_Cx = {numero}")

        api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":13800,""CodigoEmpresa"":13800,""CodigoObra"":""CX13"",""CodigoInsumo"":""CX13800"",""Usuario"":""ROOT""," &
            $"""Tipo"":""D"",""Quantidade"":1,""Preco"":45,""DataPagamento"":""2024-03-10"",""NumeroCaixa"":{numero}}}")

        Assert.Equal("45 ANA 2024-03-01 ROOT", CStr(api.Executar($"SELECT CAST(CAST(Preco_Cx AS INT) AS VARCHAR) + ' ' + ISNULL(UsrCad_Cx, '-') + ' ' + ISNULL(CONVERT(VARCHAR(10), DataCad_Cx, 120), '-') + ' ' + ISNULL(UsrAlt_Cx, '-') FROM CaixaObra WHERE Num_Cx = {numero}")))

        ' An entry stored with no creation date keeps none: the stored NULL is not carried over as the minimum date.
        api.Executar($"UPDATE CaixaObra SET DataCad_Cx = NULL WHERE Num_Cx = {numero}")
        api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":13800,""CodigoEmpresa"":13800,""CodigoObra"":""CX13"",""CodigoInsumo"":""CX13800"",""Usuario"":""ROOT""," &
            $"""Tipo"":""D"",""Quantidade"":1,""Preco"":46,""DataPagamento"":""2024-03-10"",""NumeroCaixa"":{numero}}}")
        Assert.Equal("46 -", CStr(api.Executar($"SELECT CAST(CAST(Preco_Cx AS INT) AS VARCHAR) + ' ' + ISNULL(CONVERT(VARCHAR(10), DataCad_Cx, 120), '-') FROM CaixaObra WHERE Num_Cx = {numero}")))
    End Sub
End Class
