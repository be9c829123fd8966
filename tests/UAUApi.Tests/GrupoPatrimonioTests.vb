<Collection("Api")>
Public Class GrupoPatrimonioTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>An asset group saved as an inclusion (8) is added; saved again as an alteration (16) it is updated.</summary>
    <Fact>
    Public Sub GrupoEIncluidoEDepoisAlterado()
        For Each gravacao In {(8, "Veiculos"), (16, "Veiculos leves")}
            api.Postar("GrupoPatrimonio/GravarGrupoPatrimonio",
                "{""tipo_operacao"":" & gravacao.Item1 & ",""infogrupo_pat"":{""codigo_grpat"":8000,""descricao_grpat"":""" & gravacao.Item2 & """,""dataalt_grpat"":""2024-03-01"",""usralt_grpat"":""U8000""}}")
        Next

        Assert.Equal("Veiculos leves", CStr(api.Executar("SELECT Descricao_GrPat FROM GrupoPatrimonio WHERE Codigo_GrPat = 8000")))
    End Sub

    ''' <summary>Deleting an asset group removes its row.</summary>
    <Fact>
    Public Sub ExcluirGrupoRemoveALinha()
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (11000, 'Maquinas')")

        api.Postar("GrupoPatrimonio/ExcluirGrupoPatrimonio", "{""codigogrupo_pat"":11000}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM GrupoPatrimonio WHERE Codigo_GrPat = 11000")))
    End Sub
End Class
