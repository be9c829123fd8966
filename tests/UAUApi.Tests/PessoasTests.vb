Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class PessoasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The quick search finds the people whose name (or e-mail, document, address) holds the term.</summary>
    <Fact>
    Public Sub BuscaRapidaTrazAsPessoasCujoNomeContemOTermo()
        api.Executar("INSERT INTO Pessoas (Cod_pes, Nome_pes, Tipo_pes) VALUES (601, 'Ana Quintela', 0), (602, 'Bruno Lima', 0), (603, 'Carla Quintela', 1)")

        Dim linhas = JArray.Parse(api.Postar("Pessoas/BuscaRapidaPes", "{""valor"": ""quintela""}"))(0)("Table").Skip(1)
        Assert.Equal({"601", "603"}, linhas.Select(Function(l) CStr(l("Cod_pes"))))
    End Sub
End Class
