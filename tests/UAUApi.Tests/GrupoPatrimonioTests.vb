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

    ''' <summary>Asset groups are found by their code, and by a part of their description.</summary>
    <Fact>
    Public Sub GruposPeloCodigoEPelaDescricao()
        api.Executar("INSERT INTO GrupoPatrimonio (Codigo_GrPat, Descricao_GrPat) VALUES (22010, 'Frota 22010'), (22011, 'Frota 22011'), (22012, 'Moveis 22012')")
        Dim codigos = Function(consultarPor As Integer, filtro As String) Newtonsoft.Json.Linq.JArray.Parse(api.Postar("GrupoPatrimonio/ConsultarGrupoPatrimonio",
            $"{{""consultar_por"":{consultarPor},""filtro_pesquisa"":""{filtro}""}}"))(0)("GrupoPatrimonio").Skip(1).Select(Function(l) CInt(l("Codigo_GrPat")))

        Assert.Equal({22012}, codigos(0, "22012"))
        Assert.Equal({22010, 22011}, codigos(1, "Frota 2201").OrderBy(Function(c) c))
    End Sub

    ''' <summary>A group sent with its operation named (Inclusao) is added, as with the code 8.</summary>
    <Fact>
    Public Sub GrupoComOperacaoPeloNomeEIncluido()
        api.Postar("GrupoPatrimonio/GravarGrupoPatrimonio", "{""tipo_operacao"":""Inclusao"",""infogrupo_pat"":{""codigo_grpat"":65110,""descricao_grpat"":""Britadores"",""dataalt_grpat"":""2024-03-01"",""usralt_grpat"":""U65110""}}")

        Assert.Equal("Britadores", CStr(api.Executar("SELECT Descricao_GrPat FROM GrupoPatrimonio WHERE Codigo_GrPat = 65110")))
    End Sub
End Class
