Imports System.Globalization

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
End Class
