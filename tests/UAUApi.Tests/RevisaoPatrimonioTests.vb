Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RevisaoPatrimonioTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An asset's revision items are its own; an asset with none of its own gets the general revision's items.</summary>
    <Fact>
    Public Sub AtivoSemItensPropriosRecebeOsDaRevisaoGeral()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins, Unid_ins) VALUES ('I8020', 'Filtro de oleo', 'U8020'), ('I8021', 'Filtro de ar', 'U8020')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('U8020', 'Peca')")
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (8020, 'Tratores')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat, CodGrPat_SubGrPat) VALUES (8020, 'Esteira', 8020)")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (8020, 'Revisao 500h', 500, 50)")
        api.Executar("INSERT INTO ItensRevisaoGeral (Codigo_ItemRevGer, CodRevGer_ItemRevGer, CodIns_ItemRevGer, Quantidade_ItemRevGer, CodUn_ItemRevGer, CodSubGrPat_ItemRevGer) VALUES (1, 8020, 'I8020', 1, 'U8020', 8020)")
        api.Executar("INSERT INTO ItensRevisaoPatrimonio (NumPat_ItensRevPat, CodRevGer_ItensRevPat, NumSeq_ItensRevPat, CodIns_ItensRevPat, Quantidade_ItensRevPat, CodUn_ItensRevPat, CodSubGrPat_ItensRevPat) VALUES (8021, 8020, 1, 'I8021', 2, 'U8020', 8020)")

        Dim insumos = Function(patrimonio As Integer) CType(JArray.Parse(api.Postar("RevisaoPatrimonio/ConsultarItensRevisao",
            "{""numero_patrimonio"":" & patrimonio & ",""codigo_revisao"":8020}"))(0), JObject).Properties().First().Value.Skip(1).
            Select(Function(l) CStr(CType(l, JObject).Properties().First(Function(c) c.Name.StartsWith("CodIns_")).Value))
        Assert.Equal({"I8020"}, insumos(8020))
        Assert.Equal({"I8021"}, insumos(8021))
    End Sub
End Class
