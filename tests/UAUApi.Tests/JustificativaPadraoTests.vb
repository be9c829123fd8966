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

    ''' <summary>The standard justifications by status: the inactive ones for status 1, every one for status 2, each with its type's name (type 5 too).</summary>
    <Fact>
    Public Sub JustificativasPorStatus()
        api.Executar("INSERT INTO JustificativasPadrao (Descricao_jp, AtivoInativo_jp, Tipo_jp) VALUES ('Motivo 12020 A', 0, 1), ('Motivo 12020 B', 1, 3), ('Motivo 12020 C', 0, 5)")

        Dim porStatus = Function(status As Integer) JArray.Parse(api.Postar("JustificativaPadrao/RetornarJustificativasPadraoPorStatus", $"{{""status"":{status}}}")).
            Where(Function(j) CStr(j("Descricao_jp")).Contains("12020")).Select(Function(j) CStr(j("Descricao_jp")) & " / " & CStr(j("DescTipoJustificativa"))).OrderBy(Function(j) j)

        Assert.Equal({"Motivo 12020 B / 3 - Aprovação de controle físico/financeiro"}, porStatus(1))
        Assert.Equal({"Motivo 12020 A / 1 - Reativação de itens do pedido", "Motivo 12020 B / 3 - Aprovação de controle físico/financeiro",
                     "Motivo 12020 C / 5 - Pagamento fat. direto"}, porStatus(2))
    End Sub

    ''' <summary>
    ''' The active standard justifications of a type, as a data set, each with its type's name; an inactive one of the type
    ''' and an active one of another type are left out.
    ''' </summary>
    <Fact>
    Public Sub JustificativasAtivasDoTipoComONomeDoTipo()
        api.Executar("INSERT INTO JustificativasPadrao (Descricao_jp, AtivoInativo_jp, Tipo_jp) VALUES ('Pagamento 6610 A', 0, 5), ('Pagamento 6610 B', 1, 5), ('Pagamento 6610 C', 0, 3)")

        Dim linhas = CType(JArray.Parse(api.Postar("JustificativaPadrao/ConsultarJustificativasPadraoPorTipo", "{""tipo"":5}"))(0), JObject).Properties().First().Value.Skip(1)

        Assert.Equal({"Pagamento 6610 A / 5 - Pagamento fat. direto"}, linhas.Where(Function(j) CStr(j("Descricao_jp")).Contains("6610")).
            Select(Function(j) CStr(j("Descricao_jp")) & " / " & CStr(j("DescTipoJustificativa"))))
    End Sub
End Class
