' Tests for the mobile dashboard's work cash card. Each test records its cash entries through the
' CaixaObra save route, then reads the card back. Each test first inserts its own company, work,
' person and input rows, under codes no other test here uses. The card route answers a JSON string
' whose text is itself the card's JSON object.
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
        ' Builds seven payment dates: d from 1 to 6 gives "2024-01-01" to "2024-01-06" (single
        ' digits, so the fixed "0" pad holds), then today. With seven entries and a six-entry
        ' card, the 1 January entry is the one left out.
        Dim datas = Enumerable.Range(1, 6).Select(Function(d) $"2024-01-0{d}").Concat({Date.Today.ToString("yyyy-MM-dd")})
        For Each dia In datas
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":7003,""CodigoEmpresa"":7003,""CodigoObra"":""DM1"",""CodigoInsumo"":""DM7003"",""Usuario"":""ROOT""," &
                """Tipo"":""C"",""Quantidade"":2,""Preco"":50,""DataPagamento"":""" & dia & """}")
        Next

        ' JToken.Parse unwraps the outer JSON string and CStr takes its text. JObject.Parse then
        ' reads the card inside it.
        Dim card = JObject.Parse(CStr(JToken.Parse(api.Postar("DashboardMobile/BuscarCardCaixaObra", "{""Fornecedor"":7003,""Empresa"":7003,""Obra"":""DM1""}"))))

        ' Only today's entry counts toward the balance, giving 2 × 50 = 100; the January entries
        ' do not count.
        Assert.Equal(100D, card.Value(Of Decimal)("Saldo"))
        ' Comparing only .Date keeps any time part of the stored payment dates from affecting the
        ' check.
        Assert.Equal({Date.Today, #2024-01-06#, #2024-01-05#, #2024-01-04#, #2024-01-03#, #2024-01-02#}, card("UltimosLancamentos").Select(Function(l) l.Value(Of Date)("DataPagamento").Date))
    End Sub

    ''' <summary>The card's balance takes the supplier's debits off the credits, as the work's other cash balances do.</summary>
    <Fact>
    Public Sub SaldoDoCardDescontaOsDebitos()
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (32765, 'DM7', 'Galpao')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (70040, 'Fornecedor')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('DM70040', 'Cimento')")
        ' Each element is spliced into the "Tipo" value: it closes that string and adds quantity
        ' and price. That gives a credit of 2 × 50 = 100 and a debit of 1 × 30 = 30, both dated
        ' today.
        For Each lancamento In {"C"",""Quantidade"":2,""Preco"":50", "D"",""Quantidade"":1,""Preco"":30"}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoPessoa"":70040,""CodigoEmpresa"":32765,""CodigoObra"":""DM7"",""CodigoInsumo"":""DM70040"",""Usuario"":""ROOT"",""Tipo"":""" & lancamento & ",""DataPagamento"":""" & Date.Today.ToString("yyyy-MM-dd") & """}")
        Next

        Dim card = JObject.Parse(CStr(JToken.Parse(api.Postar("DashboardMobile/BuscarCardCaixaObra", "{""Fornecedor"":70040,""Empresa"":32765,""Obra"":""DM7""}"))))

        ' 100 of credit minus 30 of debit gives 70.
        Assert.Equal(70D, card.Value(Of Decimal)("Saldo"))
    End Sub

    ''' <summary>
    ''' The dashboard's cards hold the work's cash card of the supplier asked: its entries and balance, without another
    ''' supplier's entry in the same work.
    ''' </summary>
    <Fact>
    Public Sub CardsDoDashboardTrazemOCaixaDoFornecedor()
        ' Inserts company 6600 only when no row has that code, so an existing row does not cause a
        ' duplicate insert.
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 6600, 'Empresa 6600' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 6600)")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (6600, 'DM66', 'Galpao 6600')")
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (6600, 'Fornecedor 6600'), (6601, 'Fornecedor 6601')")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('DM6600', 'Cimento 6600')")
        ' Each element is spliced in as the CodigoPessoa value plus quantity and price. Person
        ' 6600 gets 2 × 50 and person 6601 gets 1 × 30, both in work DM66.
        For Each lancamento In {"6600,""Quantidade"":2,""Preco"":50", "6601,""Quantidade"":1,""Preco"":30"}
            api.Postar("CaixaObra/GravarLancamentoCaixaObra", "{""CodigoEmpresa"":6600,""CodigoObra"":""DM66"",""CodigoInsumo"":""DM6600"",""Usuario"":""ROOT"",""Tipo"":""C""," &
                """DataPagamento"":""" & Date.Today.ToString("yyyy-MM-dd") & """,""CodigoPessoa"":" & lancamento & "}")
        Next

        Dim cards = JObject.Parse(CStr(JToken.Parse(api.Postar("DashboardMobile/BuscarCardsDashboard", "{""Fornecedor"":6600,""Empresa"":6600,""Obra"":""DM66""}"))))

        ' A balance of 100 means person 6601's entry of 30 was not counted. The single price 50
        ' shows that entry is not listed either.
        Assert.Equal(100D, cards("CaixaObra").Value(Of Decimal)("Saldo"))
        Assert.Equal({50D}, cards("CaixaObra")("UltimosLancamentos").Select(Function(l) l.Value(Of Decimal)("Preco")))
    End Sub
End Class
