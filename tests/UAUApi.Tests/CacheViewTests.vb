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
End Class
