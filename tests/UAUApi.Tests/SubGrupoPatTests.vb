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
End Class
