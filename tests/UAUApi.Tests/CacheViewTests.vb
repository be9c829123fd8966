Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class CacheViewTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The count of the API's stored log batches grows with the rows stored.</summary>
    <Fact>
    Public Sub QuantidadeDeLogsContaAsLinhasGravadas()
        Dim antes = CInt(api.Executar("SELECT COUNT(*) FROM LogUAUApi"))
        api.Executar("INSERT INTO LogUAUApi (Log_luapi) VALUES ('lote 7000'), ('lote 7001')")

        Assert.Equal(CStr(antes + 2), api.Postar("CacheView/ViewTableLogCount", "{}"))
    End Sub

    ''' <summary>A route's server error is kept in the error log, with the route's method in its stack.</summary>
    <Fact>
    Public Sub ErroDeRotaFicaNoLogDeErros()
        Dim falha = api.Cliente.PostAsync("api/v1/GrupoRelacionamento/ConsultarGrupoRelacionamento", New StringContent("{""enumatinatgrupo_rel"":0}", Text.Encoding.UTF8, "application/json")).Result
        Assert.Equal(Net.HttpStatusCode.InternalServerError, falha.StatusCode)

        Dim erros = JArray.Parse(api.Postar("CacheView/ViewErrorLog", "{}")).Select(Function(e) CStr(e))

        Assert.Contains(erros, Function(e) e.StartsWith("ServerError: Object reference not set to an instance of an object") AndAlso e.Contains("GrupoRelacionamentoController.ConsultarGrupoRelacionamento"))
    End Sub
End Class
