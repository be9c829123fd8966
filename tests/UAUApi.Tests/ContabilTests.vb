Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ContabilTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' The balances of a company's accounts up to a month: the debits and credits of each month of that year up to
    ''' it, summed by account; later months and the entry types asked to be left out do not count.
    ''' </summary>
    <Fact>
    Public Sub SaldoDeContasSomaDebitosECreditosAteOMes()
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 1, '1.1', 'D', 30, '2024-03-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 2, '1.1', 'D', 20, '2024-03-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 3, '1.1', 'C', 15, '2024-02-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 4, '1.1', 'D', 70, '2024-04-01', 2024, 1)")
        api.Executar("INSERT INTO LancFiscal (Empresa_lf, Num_lf, Conta_lf, Acao_lf, Valor_lf, MesFisc_lf, Ano_lf, Tipo_lf) VALUES (3, 5, '1.1', 'C', 90, '2024-02-01', 2024, 9)")

        Dim texto = api.Postar("Contabil/ConsultarSaldoDeContas", "{""Empresa"":3,""MesAno"":""2024-03-01"",""Tipo"":""9""}")
        Assert.Equal({"1.1 D 50 03/2024", "1.1 C 15 02/2024"}, JArray.Parse(texto).Select(
            Function(s) $"{s("Conta")} {s("CreditoDebito")} {CDec(s("Valor"))} {CDate(s("Mes")):MM/yyyy}"))
    End Sub
End Class
