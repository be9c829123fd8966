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
End Class
