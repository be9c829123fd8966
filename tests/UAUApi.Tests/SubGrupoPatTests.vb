<Collection("Api")>
Public Class SubGrupoPatTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An asset subgroup saved as an inclusion (8) is added under its group; as an alteration (16) it is updated.</summary>
    <Fact>
    Public Sub SubGrupoEIncluidoEDepoisAlterado()
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (8010, 'Maquinas')")
        For Each gravacao In {(8, "Escavadeiras"), (16, "Retroescavadeiras")}
            api.Postar("SubGrupoPat/GravarSubGrupoPatrimonio",
                "{""tipo_operacao"":" & gravacao.Item1 & ",""infosubgrupo_pat"":{""codigo_subgrpat"":8010,""descricao_subgrpat"":""" & gravacao.Item2 & """," &
                """codgrpat_subgrpat"":8010,""dataalt_subgrpat"":""2024-03-01"",""usralt_subgrpat"":""U8000""}}")
        Next

        Assert.Equal("Retroescavadeiras", CStr(api.Executar("SELECT Descricao_SubGrPat FROM SubGrupoPatrimonio WHERE Codigo_SubGrPat = 8010 AND CodGrPat_SubGrPat = 8010")))
    End Sub

    ''' <summary>
    ''' Subgroups found by a part of their description come with their group's description; one whose group isn't stored is
    ''' left out. Deleting a subgroup by its code removes its row.
    ''' </summary>
    <Fact>
    Public Sub SubGruposPelaDescricaoComOGrupoEExcluido()
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (22000, 'Grupo 22000')")
        api.Executar("INSERT INTO SubGrupoPatrimonio (Codigo_SubGrPat, Descricao_SubGrPat, CodGrPat_SubGrPat) VALUES (22000, 'Guindaste 22000', 22000), (22001, 'Guindaste 22001', 22999)")

        Dim linhas = Newtonsoft.Json.Linq.JArray.Parse(api.Postar("SubGrupoPat/ConsultarSubGrupoPatrimonio", "{""consultar_por"":1,""filtro_pesquisa"":""Guindaste 2200""}"))(0)("SubGrupoPatrimonio").Skip(1)
        Assert.Equal({"22000 Grupo 22000"}, linhas.Select(Function(l) $"{l("Codigo_SubGrPat")} {l("Descricao_GrPat")}"))

        api.Postar("SubGrupoPat/ExcluirSubGrupoPatrimonio", "{""codigosubgrupo_pat"":22000}")
        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM SubGrupoPatrimonio WHERE Codigo_SubGrPat = 22000")))
    End Sub

    ''' <summary>A subgroup sent with its operation named (Inclusao) is added, as with the code 8.</summary>
    <Fact>
    Public Sub SubGrupoComOperacaoPeloNomeEIncluido()
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (65100, 'Guindastes')")
        api.Postar("SubGrupoPat/GravarSubGrupoPatrimonio", "{""tipo_operacao"":""Inclusao"",""infosubgrupo_pat"":{""codigo_subgrpat"":65100,""descricao_subgrpat"":""Torre""," &
            """codgrpat_subgrpat"":65100,""dataalt_subgrpat"":""2024-03-01"",""usralt_subgrpat"":""U65100""}}")

        Assert.Equal("Torre", CStr(api.Executar("SELECT Descricao_SubGrPat FROM SubGrupoPatrimonio WHERE Codigo_SubGrPat = 65100 AND CodGrPat_SubGrPat = 65100")))
    End Sub
End Class
