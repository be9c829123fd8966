<Collection("Api")>
Public Class RevisaoGeralTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new general revision takes the code after the highest one and is saved under it.</summary>
    <Fact>
    Public Sub RevisaoNovaRecebeOCodigoSeguinteAoMaior()
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer, FreqUtilizacao_RevGer, AntUtilizacao_RevGer) VALUES (8000, 'Troca de oleo', 250, 20)")
        Dim maior = CInt(api.Executar("SELECT MAX(Codigo_RevGer) FROM RevisaoGeral"))

        Dim codigo = CInt(api.Postar("RevisaoGeral/GravarRevisaoGeral", "{""tipo_operacao"":8,""dados_revisao"":{""descricao_revger"":""Revisao 8000 km""," &
            """frequtilizacao_revger"":8000,""antutilizacao_revger"":500,""dataalt_revger"":""2024-03-01"",""usralt_revger"":""U8000""}}"))

        Assert.Equal(maior + 1, codigo)
        Assert.Equal("Revisao 8000 km", CStr(api.Executar($"SELECT Descricao_RevGer FROM RevisaoGeral WHERE Codigo_RevGer = {codigo}")))
    End Sub

    ''' <summary>
    ''' Saving a revision's items replaces those it had; it can't be deleted while it has items, and is once they are
    ''' saved as none.
    ''' </summary>
    <Fact>
    Public Sub ItensSubstituemOsAnterioresEBloqueiamAExclusao()
        api.Executar("INSERT INTO InsumosGeral (Cod_ins, Descr_ins) VALUES ('O11000', 'Oleo'), ('F11000', 'Filtro'), ('C11000', 'Correia')")
        api.Executar("INSERT INTO Unidade (Cod_Un, Descricao_Un) VALUES ('P1100', 'Peca')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat) VALUES (11001, 'Motores')")
        api.Executar("INSERT INTO RevisaoGeral (Codigo_RevGer, Descricao_RevGer) VALUES (11000, 'Revisao 11000')")
        api.Executar("INSERT INTO ItensRevisaoGeral (Codigo_ItemRevGer, CodRevGer_ItemRevGer, CodIns_ItemRevGer, Quantidade_ItemRevGer, CodUn_ItemRevGer, CodSubGrPat_ItemRevGer) VALUES (1, 11000, 'O11000', 1, 'P1100', 11001)")

        api.Postar("RevisaoGeral/GravarItensRevisaoGeral", "{""codigo_revisao"":11000,""itens_revisao"":[" &
            "{""Codigo_ItemRevGer"":1,""CodRevGer_ItemRevGer"":11000,""CodIns_ItemRevGer"":""F11000"",""Quantidade_ItemRevGer"":2,""CodUn_ItemRevGer"":""P1100"",""CodSubGrPat_ItemRevGer"":11001,""DataAlt_ItemRevGer"":""2024-03-01"",""UsrAlt_ItemRevGer"":""ANA""}," &
            "{""Codigo_ItemRevGer"":2,""CodRevGer_ItemRevGer"":11000,""CodIns_ItemRevGer"":""C11000"",""Quantidade_ItemRevGer"":1,""CodUn_ItemRevGer"":""P1100"",""CodSubGrPat_ItemRevGer"":11001,""DataAlt_ItemRevGer"":""2024-03-01"",""UsrAlt_ItemRevGer"":""ANA""}]}")
        Assert.Equal("C11000,F11000", String.Join(",", {CStr(api.Executar("SELECT MIN(CodIns_ItemRevGer) FROM ItensRevisaoGeral WHERE CodRevGer_ItemRevGer = 11000")),
            CStr(api.Executar("SELECT MAX(CodIns_ItemRevGer) FROM ItensRevisaoGeral WHERE CodRevGer_ItemRevGer = 11000"))}))
        Assert.Equal(2, CInt(api.Executar("SELECT COUNT(*) FROM ItensRevisaoGeral WHERE CodRevGer_ItemRevGer = 11000")))

        Assert.Contains("possui itens cadastrados", api.Postar("RevisaoGeral/ExcluirRevisao", "{""codigo_revisao"":11000}"))
        api.Postar("RevisaoGeral/GravarItensRevisaoGeral", "{""codigo_revisao"":11000,""itens_revisao"":[]}")
        api.Postar("RevisaoGeral/ExcluirRevisao", "{""codigo_revisao"":11000}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM RevisaoGeral WHERE Codigo_RevGer = 11000")))
    End Sub
End Class
