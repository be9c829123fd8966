' Checks the relationship-group queries against rows inserted through the shared fixture. Each
' answer is a JSON array whose first element holds a table as its first property. The first row of
' that table is skipped and the rest are read as data.
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class GrupoRelacionamentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The active relationship groups whose description fits the pattern, with * read as %.</summary>
    <Fact>
    Public Sub GruposAtivosVemPelaDescricaoComAsterisco()
        ' With status 0 asked and the pattern read as 'Clientes 8040%', 8041 fits the pattern but
        ' is left out by its AtInat_grlc of 1, and 8042 fails the pattern.
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc, AtInat_grlc) VALUES (8040, 'Clientes 8040 A', 0), (8041, 'Clientes 8040 B', 1), (8042, 'Fornecedores 8040', 0)")

        Dim tabela = CType(JArray.Parse(api.Postar("GrupoRelacionamento/ConsultarGrupoRelacionamento", "{""enumatinatgrupo_rel"":0,""descricao"":""Clientes 8040*""}"))(0), JObject)
        Assert.Equal({8040}, tabela.Properties().First().Value.Skip(1).Select(Function(l) CInt(l("Num_grlc"))))
    End Sub

    ''' <summary>
    ''' A group's links, those with their relationship's description (relationships that exist only), and the
    ''' relationships themselves, none of another group.
    ''' </summary>
    <Fact>
    Public Sub LigacoesERelacionamentosDoGrupo()
        api.Executar("INSERT INTO Relacionamento (Num_rlc, Descr_rlc) VALUES (12041, 'Visita 12041'), (12042, 'Ligacao 12042'), (12044, 'Email 12044')")
        ' Group 12040 links to 12043, which has no Relacionamento row, and group 12045's link to
        ' 12044 must not show up in the answers.
        api.Executar("INSERT INTO AgrupRelacionamento (NumGrlc_agr, NumRlc_agr) VALUES (12040, 12042), (12040, 12041), (12040, 12043), (12045, 12044)")
        Dim linhas = Function(rota As String) CType(JArray.Parse(api.Postar("GrupoRelacionamento/" & rota, "{""num_grupo"":12040}"))(0), JObject).Properties().First().Value.Skip(1)

        ' With no OrderBy here, this expects the route to return 12041 before 12042, although
        ' 12042's link was inserted first.
        Assert.Equal({"12041 Visita 12041", "12042 Ligacao 12042"}, linhas("ConsultarAgrupComDescrRelacPorGrupo").Select(Function(l) $"{l("NumRlc_agr")} {l("Descr_rlc")}"))
        Assert.Equal({12041, 12042, 12043}, linhas("ConsultarAgrupRelacionamentoPorGrupo").Select(Function(l) CInt(l("NumRlc_agr"))).OrderBy(Function(n) n))
        Assert.Equal({"12041 Visita 12041", "12042 Ligacao 12042"}, linhas("ConsultarRelacionamentoPorGrupo").Select(Function(l) $"{l("Num_rlc")} {l("Descr_rlc")}").OrderBy(Function(l) l))
    End Sub

    ''' <summary>All relationship groups (status 2), with no description asked, come active and inactive.</summary>
    <Fact>
    Public Sub TodosOsGruposSemDescricao()
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc, AtInat_grlc) VALUES (31200, 'Grupo 31200', 0), (31201, 'Grupo 31201', 1)")

        Dim tabela = CType(JArray.Parse(api.Postar("GrupoRelacionamento/ConsultarGrupoRelacionamento", "{""enumatinatgrupo_rel"":2,""descricao"":""""}"))(0), JObject)
        ' Other tests share the table, so the Where keeps only numbers whose integer division by
        ' 100 gives 312, for example 31201 \ 100 = 312.
        Assert.Equal({31200, 31201}, tabela.Properties().First().Value.Skip(1).Select(Function(l) CInt(l("Num_grlc"))).Where(Function(n) n \ 100 = 312))
    End Sub
End Class
