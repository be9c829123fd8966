Imports System.Net
Imports System.Text

<Collection("Api")>
Public Class TestesTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' A file whose identifier isn't two words is refused before anything is written. (Writing itself asks the folder's
    ''' Windows access rules, which this platform doesn't have.)
    ''' </summary>
    <Fact>
    Public Sub ArquivoComIdentificadorForaDoFormatoERecusado()
        Dim resposta = api.Cliente.PostAsync("api/v1/Testes/AnexarArquivo", New StringContent("{""Identificador"":""OBRA-8150"",""NomeArquivo"":""foto8150""," &
            """Extensao"":""txt"",""ConteudoArquivo"":""" & Convert.ToBase64String(Encoding.UTF8.GetBytes("fachada 8150")) & """}", Encoding.UTF8, "application/json")).Result

        Assert.Equal(HttpStatusCode.InternalServerError, resposta.StatusCode)
        Assert.Contains("O identificador OBRA-8150 está no formato incorreto", resposta.Content.ReadAsStringAsync().Result)
    End Sub
End Class
