' Checks that the brand query route returns brands ordered by description. Two brands are seeded
' with codes in the opposite order to their descriptions, so only description ordering puts M8002
' first.
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class MarcaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The supplies' brands come sorted by their description, not by their code.</summary>
    <Fact>
    Public Sub MarcasVemPelaOrdemDaDescricao()
        api.Executar("INSERT INTO MarcaInsumo (Codigo_Mar, Descricao_Mar) VALUES ('M8001', 'Zeta 8000'), ('M8002', 'Alfa 8000')")

        Dim linhas = JToken.Parse(api.Postar("Marca/ConsultarMarca", "{}"))
        ' Only the rows with the M800 prefix are kept, so brands seeded by other tests can't
        ' disturb the order compared.
        Dim meus = linhas.Where(Function(l) CStr(l("Codigo_Mar")).StartsWith("M800")).Select(Function(l) CStr(l("Codigo_Mar")))
        Assert.Equal({"M8002", "M8001"}, meus)
    End Sub
End Class
