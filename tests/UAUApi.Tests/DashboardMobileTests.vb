Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DashboardMobileTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The work's cash card lists the supplier's six latest entries, newest first, and the balance of the last 30 days.</summary>
    <Fact>
    Public Sub CardDoCaixaTrazOsSeisUltimosLancamentosEOSaldoDoMes()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (7003, 'Sete')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (7003, 'DM1', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7003, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('DM7003', 'Cimento')")
        Dim datas = Enumerable.Range(1, 6).Select(Function(d) $"2024-01-0{d}").Concat({Date.Today.ToString("yyyy-MM-dd")})
        For Each dia In datas
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":7003,""CodigoEmpresa"":7003,""CodigoObra"":""DM1"",""CodigoInsumo"":""DM7003"",""Usuario"":""ROOT""," &
                """Tipo"":""C"",""Quantidade"":2,""Preco"":50,""DataPagamento"":""" & dia & """}")
        Next

        Dim card = JObject.Parse(CStr(JToken.Parse(api.Postar("DashboardMobile/BuscarCardCaixaObra", "{""Fornecedor"":7003,""Empresa"":7003,""Obra"":""DM1""}"))))

        Assert.Equal(100D, card.Value(Of Decimal)("Saldo"))
        Assert.Equal({Date.Today, #2024-01-06#, #2024-01-05#, #2024-01-04#, #2024-01-03#, #2024-01-02#}, card("UltimosLancamentos").Select(Function(l) l.Value(Of Date)("DataPagamento").Date))
    End Sub

    ''' <summary>The card's balance takes the supplier's debits off the credits, as the work's other cash balances do.</summary>
    <Fact>
    Public Sub SaldoDoCardDescontaOsDebitos()
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32765, 'DM7', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (70040, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('DM70040', 'Cimento')")
        For Each lancamento In {"C"",""Quantidade"":2,""Preco"":50", "D"",""Quantidade"":1,""Preco"":30"}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":70040,""CodigoEmpresa"":32765,""CodigoObra"":""DM7"",""CodigoInsumo"":""DM70040"",""Usuario"":""ROOT"",""Tipo"":""" & lancamento & ",""DataPagamento"":""" & Date.Today.ToString("yyyy-MM-dd") & """}")
        Next

        Dim card = JObject.Parse(CStr(JToken.Parse(api.Postar("DashboardMobile/BuscarCardCaixaObra", "{""Fornecedor"":70040,""Empresa"":32765,""Obra"":""DM7""}"))))

        Assert.Equal(70D, card.Value(Of Decimal)("Saldo"))
    End Sub
End Class
