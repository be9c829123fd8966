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

    ''' <summary>
    ''' The stored log batches (each a packed list of packed records) are read back as their records, unpacked; the other
    ''' tests' rows, which are no batches, go first.
    ''' </summary>
    <Fact>
    Public Sub LotesGravadosLidosComoRegistros()
        Dim compactar = Function(texto As String)
                            Dim dados = Text.Encoding.UTF8.GetBytes(texto)
                            Using saida As New IO.MemoryStream()
                                Using zip As New IO.Compression.DeflateStream(saida, IO.Compression.CompressionMode.Compress)
                                    zip.Write(dados, 0, dados.Length)
                                End Using
                                Return Convert.ToBase64String(saida.ToArray())
                            End Using
                        End Function
        Dim itens = String.Concat({"registro 30600", "registro 30601"}.Select(Function(r) "<anyType i:type=""a:base64Binary"" xmlns:a=""http://www.w3.org/2001/XMLSchema"">" & compactar(r) & "</anyType>"))
        api.Executar("DELETE FROM LogUAUApi")
        api.Executar("INSERT INTO LogUAUApi (Log_luapi) VALUES ('" & compactar("<ArrayOfanyType xmlns=""http://schemas.microsoft.com/2003/10/Serialization/Arrays"" " &
            "xmlns:i=""http://www.w3.org/2001/XMLSchema-instance"">" & itens & "</ArrayOfanyType>") & "')")

        Assert.Equal({"registro 30600", "registro 30601"}, JArray.Parse(api.Postar("CacheView/ViewTableLogValue", "{}")).Select(Function(l) CStr(l)))
    End Sub
End Class
