Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class HistoricoInsumoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A supply's price history, asked by supplier and work, holds only that supplier's purchases in that work.</summary>
    <Fact>
    Public Sub HistoricoTrazOPrecoDoFornecedorNaObra()
        Dim data = Date.Today.AddDays(-5).ToString("yyyy-MM-dd")
        For Each compra In {(8070, 8070, 30), (8071, 8071, 20)}
            api.Executar($"INSERT INTO Dados_Proc (Empresa_proc, Num_Proc, Obra_Proc, CodForn_Proc, Data_Proc) VALUES (8070, {compra.Item1}, 'H8070', {compra.Item2}, '{data}')")
            api.Executar($"INSERT INTO Itens_Proc (Empresa_item, NumProc_Item, ObraProc_Item, CodInsProc_Item, QtdeProc_Item, ValUnitProc_Item) VALUES (8070, {compra.Item1}, 'H8070', 'I8070', 4, {compra.Item3})")
        Next

        Dim linhas = CType(JArray.Parse(api.Postar("HistoricoInsumo/ConsultaHistoricoInsumo", "{""codigo_empresa"":8070,""codigo_obra"":""H8070"",""codigo_fornecedor"":8070," &
            """codigo_insumo"":""I8070"",""periodo_relatorio"":1,""sepor_fornecedor"":true,""sepor_obra"":true}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({30D}, linhas.Select(Function(l) CDec(l("Preco"))))
    End Sub
End Class
