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

    ''' <summary>GerAlcada.GravarHistoricoAlcada: a history entry saved again under its own key (limit 60001, entry 60002) is altered in place.</summary>
    <Fact>
    Public Sub HistoricoDeAlcadaGravadoDeNovoEAlterado()
        _banco.Executar("SET IDENTITY_INSERT HistAlcada ON; INSERT INTO HistAlcada (NumAlc_halc, Num_halc, Empresa_halc, Login_halc, Tipo_halc, Valor_halc) VALUES (60001, 60002, 32761, 'U60001', 18, 100); SET IDENTITY_INSERT HistAlcada OFF")
        Using alcada As New Talledex.UAU.Comp.GerAlcada
            alcada.GravarHistoricoAlcada(New Talledex.UAU.Repositorio.HistAlcadaInfo With {.NumAlc_halc = 60001, .Num_halc = 60002, .Empresa_halc = 32761, .Login_halc = "U60001", .Tipo_halc = 18, .Valor_halc = 300, .UsrAlt_halc = "U60001", .DtAlt_halc = Date.Today})
        End Using
        Dim linhas As New DataTable
        Using adaptador As New SqlClient.SqlDataAdapter("SELECT Num_halc, Valor_halc FROM HistAlcada WHERE Empresa_halc = 32761", _banco.Conexao)
            adaptador.Fill(linhas)
        End Using
        Assert.Equal({"60002 300"}, linhas.Rows.Cast(Of DataRow)().Select(Function(r) $"{r(0)} {Convert.ToDecimal(r(1)):0}"))
    End Sub
End Class
