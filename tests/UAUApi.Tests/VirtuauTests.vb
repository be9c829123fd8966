<Collection("Api")>
Public Class VirtuauTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>With the help site out of reach, the help links searched for are answered empty rather than as an error.</summary>
    <Fact>
    Public Sub AjudaForaDeAlcanceRespondeVazio()
        Assert.Equal("""""", api.Postar("Virtuau/ObterLinksVirtuau", "{""termo_pesquisa"":""obras""}"))
    End Sub
End Class
