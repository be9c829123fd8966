Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class AtendimentoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A person's service tickets come with their category's description; by the web's categories, only those of categories the web shows.</summary>
    <Fact>
    Public Sub AtendimentosDaPessoaComACategoria()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes) VALUES (7006, 'Cliente Atendido'), (7007, 'Outro Cliente')")
        api.Executar("INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger) VALUES ('AT7000', 'Reclamacao 7000'), ('AT7001', 'Elogio 7001')")
        api.Executar("INSERT INTO CategComentAtendimentoUAUWEB (NumCfgAtdWeb_CatAtdWeb, CodComentario_CatAtdWeb) VALUES (7000, 'AT7001')")
        api.Executar("INSERT INTO Atendimento (Num_atd, CodCateg_atd, Descr_atd, Status_atd, CodPes_atd) VALUES " &
            "(7000, 'AT7000', 'Infiltracao', 0, 7006), (7001, 'AT7001', 'Entrega rapida', 1, 7006), (7002, 'AT7000', 'Outro', 0, 7007)")

        For Each caso In {({"ConsultarAtendimentoPorPessoa", "7000 Reclamacao 7000|7001 Elogio 7001"}), ({"ConsultarAtendimentoPorCategoriasUauWeb", "7001 Elogio 7001"})}
            Dim linhas = JArray.Parse(api.Postar("Atendimento/" & caso(0), "{""codigo_pessoa"":7006}"))(0)("MyTable").Skip(1)
            Assert.Equal(caso(1), String.Join("|", linhas.Select(Function(l) $"{l("Num_atd")} {l("Desc_cger")}").OrderBy(Function(t) t)))
        Next
    End Sub

    ''' <summary>A pendency's notes: GravaObsPend writes them, BuscarNumPedObserv answers the next number, AlterarObservPend changes one's text, GravaUltimaObsConcluida marks the latest open one as the conclusion, ExcluirObservPend deletes one.</summary>
    <Fact>
    Public Sub ObservacoesDaPendencia()
        Dim chave = """quemrpen_pdo"":""resp14"",""qdolpen_pdo"":""2026-03-02T08:00:00"",""numpen_pdo"":14000"
        Dim nota = Function(num As Integer, texto As String, cad As String) $"{{""pendobs_info"":{{""num_pdo"":{num},{chave},""usrcad_pdo"":""resp14"",""obs_pdo"":""{texto}"",""datacad_pdo"":""{cad}"",""visiveluauweb_pdo"":1,""tipo_pdo"":0}}}}"
        Dim obs = Function() String.Join("|", JArray.Parse(api.Postar("Atendimento/ConsultarObsPendPorChave", "{""quemr_pen"":""resp14"",""qdol_pen"":""2026-03-02T08:00:00"",""num_pen"":14000}"))(0)("MyTable").Skip(1).
            Select(Function(l) $"{l("Num_pdo")} {l("Obs_pdo")} {l("Tipo_pdo")}").OrderBy(Function(t) t))

        api.Postar("Atendimento/GravaObsPend", nota(1, "Primeira", "2026-03-02T10:00:00"))
        api.Postar("Atendimento/GravaObsPend", nota(2, "Segunda", "2026-03-02T11:00:00"))
        Assert.Equal("3", api.Postar("Atendimento/BuscarNumPedObserv", nota(0, "", "2026-03-02T08:00:00")))
        api.Postar("Atendimento/AlterarObservPend", nota(1, "Primeira revista", "2026-03-02T10:00:00"))
        api.Postar("Atendimento/GravaUltimaObsConcluida", "{""pend_info"":{""quemr_pen"":""resp14"",""qdol_pen"":""2026-03-02T08:00:00"",""num_pen"":14000}}")
        Assert.Equal("1 Primeira revista 0|2 Segunda 2", obs())
        api.Postar("Atendimento/ExcluirObservPend", nota(1, "", "2026-03-02T10:00:00"))
        Assert.Equal("2 Segunda 2", obs())
    End Sub

    ''' <summary>GravarAvaliacaoAtendimento stores a ticket's rating (acao Inserir) and changes it (Alterar); ConsultarAvaliacaoAtendimento reads it back.</summary>
    <Fact>
    Public Sub AvaliacaoDoAtendimento()
        api.Postar("Atendimento/GravarAvaliacaoAtendimento", "{""num_atend"":""14000"",""avaliacao"":""4"",""descricao"":""Bom"",""acao"":0}")
        api.Postar("Atendimento/GravarAvaliacaoAtendimento", "{""num_atend"":""14000"",""avaliacao"":""2"",""descricao"":""Demorou"",""acao"":1}")
        Dim linha = JArray.Parse(api.Postar("Atendimento/ConsultarAvaliacaoAtendimento", "{""codigo_atend"":14000}"))(0)("MyTable")(1)
        Assert.Equal("2 Demorou", $"{linha("Avaliacao_aa")} {linha("Descr_aa")}")
        Assert.Equal(1L, CLng(api.Executar("SELECT COUNT(*) FROM AvaliacaoAtendimento WHERE Num_aa = 14000")))
    End Sub
End Class
