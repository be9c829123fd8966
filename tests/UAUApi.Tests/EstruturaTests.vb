<Collection("Api")>
Public Class EstruturaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>A new structure item is stored active, with its description trimmed.</summary>
    <Fact>
    Public Sub ItemDeEstruturaInseridoAtivoComDescricaoAparada()
        api.Permitir("GECODGER")

        api.Postar("Estrutura/InserirItemDeEstrutura", "{""codigoItem"":""E7000"",""descricaoItem"":""  Fundacao 7000 ""}")

        Assert.Equal("Fundacao 7000|0", api.Executar("SELECT Desc_cger + '|' + CAST(AtInat_cger AS VARCHAR(3)) FROM ItensDeEstrutura WHERE Codigo_cger = 'E7000'"))
    End Sub
End Class
