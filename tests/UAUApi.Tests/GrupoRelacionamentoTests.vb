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
        api.Executar("INSERT INTO GrupoRelacionamento (Num_grlc, Descr_grlc, AtInat_grlc) VALUES (8040, 'Clientes 8040 A', 0), (8041, 'Clientes 8040 B', 1), (8042, 'Fornecedores 8040', 0)")

        Dim tabela = CType(JArray.Parse(api.Postar("GrupoRelacionamento/ConsultarGrupoRelacionamento", "{""enumatinatgrupo_rel"":0,""descricao"":""Clientes 8040*""}"))(0), JObject)
        Assert.Equal({8040}, tabela.Properties().First().Value.Skip(1).Select(Function(l) CInt(l("Num_grlc"))))
    End Sub
End Class
