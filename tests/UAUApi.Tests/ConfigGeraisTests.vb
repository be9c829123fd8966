Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ConfigGeraisTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The server's information ends with the database server's version.</summary>
    <Fact>
    Public Sub InformacoesDoServidorTerminamComAVersaoDoBanco()
        Dim informacoes = JArray.Parse(api.Postar("ConfigGerais/InformacoesServidor", "{}"))
        Assert.StartsWith("Microsoft SQL Server", CStr(informacoes.Last))
    End Sub
End Class
