<Collection("Api")>
Public Class ComposicoesTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An input put into a composition is stored with its coefficient, price and the input's default unit.</summary>
    <Fact>
    Public Sub InsumoNaComposicaoComAUnidadePadrao()
        api.Executar("INSERT INTO Composicoes (Cod_comp, Descr_comp, Unid_comp, Status_comp) VALUES ('C7001', 'Alvenaria 7001', 'M2', 0)")
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('I7001', 'Tijolo 7001')")
        api.Executar("INSERT INTO UnidInsumoGeral (CodIns_UnIns, CodUn_UnIns, Padrao_UnIns) VALUES ('I7001', 'MIL', 1), ('I7001', 'UN', 0)")

        api.Postar("Composicoes/InserirInsumoComposicoesGeral", "{""codComposicao"":""C7001"",""codInsumo"":""I7001"",""tipoItem"":0,""coeficiente"":0.035,""preco"":420}")

        Assert.Equal("MIL 0.035 420", String.Join(" ", From coluna In {"Unid_cins", "CAST(Coef_cins AS FLOAT)", "CAST(Preco_cins AS FLOAT)"}
                                                      Select Convert.ToString(api.Executar($"SELECT {coluna} FROM CompInsGeral WHERE Comp_cins = 'C7001' AND Ins_cins = 'I7001'"), Globalization.CultureInfo.InvariantCulture)))
    End Sub
End Class
