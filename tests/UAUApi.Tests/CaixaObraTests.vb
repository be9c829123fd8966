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
End Class
