Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class HistoricoInsumoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A supply's price history, asked by supplier and work, holds only that supplier's purchases in that work, each with its price and date.</summary>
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
        Assert.Equal({Date.Today.AddDays(-5)}, linhas.Select(Function(l) CDate(l("Data")).Date))
    End Sub

    ''' <summary>
    ''' With the setting that limits the price history to the user's works on, a history asked for any supplier and any
    ''' work holds the purchases of the works the user has access to only.
    ''' </summary>
    <Fact>
    Public Sub HistoricoSoDasObrasDoUsuarioComAConfiguracaoLigada()
        Dim data = Date.Today.AddDays(-5).ToString("yyyy-MM-dd")
        For Each compra In {(31200, "H3120", 30), (31201, "H3121", 20)}
            api.Executar($"INSERT INTO Dados_Proc (Empresa_proc, Num_Proc, Obra_Proc, CodForn_Proc, Data_Proc) VALUES (31200, {compra.Item1}, '{compra.Item2}', {compra.Item1}, '{data}')")
            api.Executar($"INSERT INTO Itens_Proc (Empresa_item, NumProc_Item, ObraProc_Item, CodInsProc_Item, QtdeProc_Item, ValUnitProc_Item) VALUES (31200, {compra.Item1}, '{compra.Item2}', 'I31200', 4, {compra.Item3})")
        Next
        api.Executar("INSERT INTO ObrUsr (Emp_uo, Obr_uo, Usr_uo) VALUES (31200, 'H3120', 'TESTES')")
        api.Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WPermissaoObrasVisualizarProcHistPrecos', 'Sim')")
        Try
            Dim linhas = CType(JArray.Parse(api.Postar("HistoricoInsumo/ConsultaHistoricoInsumo", "{""codigo_empresa"":31200,""codigo_obra"":"""",""codigo_fornecedor"":0," &
                """codigo_insumo"":""I31200"",""periodo_relatorio"":1,""sepor_fornecedor"":false,""sepor_obra"":false}"))(0), JObject).Properties().First().Value.Skip(1)
            Assert.Equal({30D}, linhas.Select(Function(l) CDec(l("Preco"))))
        Finally
            api.Executar("DELETE FROM ConfigGerais WHERE Configuracao_cfg = 'WPermissaoObrasVisualizarProcHistPrecos'")
        End Try
    End Sub
End Class
