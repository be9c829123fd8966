Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class JustificativaPadraoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The standard justifications of a type are the active ones of that type, each with its type's name.</summary>
    <Fact>
    Public Sub JustificativasDoTipoSaoAsAtivasDele()
        api.Executar("INSERT INTO JustificativasPadrao (Descricao_jp, AtivoInativo_jp, Tipo_jp) VALUES ('Sobra 8060 A', 0, 4), ('Sobra 8060 B', 1, 4), ('Sobra 8060 C', 0, 2)")

        Dim meus = JArray.Parse(api.Postar("JustificativaPadrao/RetornarJustificativasPadraoPorTipo", "{""tipo"":4}")).
            Where(Function(j) CStr(j("Descricao_jp")).Contains("8060")).Select(Function(j) CStr(j("Descricao_jp")) & " / " & CStr(j("DescTipoJustificativa")))
        Assert.Equal({"Sobra 8060 A / 4 - Aplicação de material"}, meus)
    End Sub
End Class
