' The price history of an input (043 HistoricoInsumo/ConsultaHistoricoInsumo, 004's GerHistoricoInsumo) read from the view
' vwHistoricoItensDeCompra over the purchase processes (Dados_Proc) and their items (Itens_Proc), on the stand-in.
<Collection("Banco")>
Public Class ComprasTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    <Fact>
    Public Sub HistoricoDoInsumoTrazOPrecoDasComprasDoFornecedorNaObra()
        Dim data = Date.Today.AddDays(-5).ToString("yyyy-MM-dd")
        For Each compra In {(1, 55, 30), (2, 56, 20)}
            _banco.Executar($"INSERT INTO Dados_Proc (Empresa_proc, Num_Proc, Obra_Proc, CodForn_Proc, Data_Proc) VALUES (13, {compra.Item1}, 'HI1', {compra.Item2}, '{data}')")
            _banco.Executar($"INSERT INTO Itens_Proc (Empresa_item, NumProc_Item, ObraProc_Item, CodInsProc_Item, QtdeProc_Item, ValUnitProc_Item) VALUES (13, {compra.Item1}, 'HI1', 'CIM01', 4, {compra.Item3})")
        Next

        Dim historico = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(
            New Talledex.UAU.Comp.GerHistoricoInsumo().ConsultarHistoricoPrecoItensMobile(13, "HI1", 55, "CIM01", 1, True, True, "ROOT"))
        Dim linha = historico.Rows.Cast(Of DataRow)().Single()
        Assert.Equal(30D, Convert.ToDecimal(linha("Preco")))
        Assert.Equal(Date.Today.AddDays(-5), CDate(linha("Data")))
    End Sub
End Class
