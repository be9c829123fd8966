Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class MarcaModeloTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The brands whose description fits the pattern given, not those whose code does.</summary>
    <Fact>
    Public Sub MarcasVemPelaDescricao()
        api.Executar("INSERT INTO MarcaModelo (Codigo_marc, Desc_marc) VALUES ('CAT2001', 'Caterpillar 2001'), ('KOM2001', 'Komatsu 2001')")

        Dim linhas = JArray.Parse(api.Postar("MarcaModelo/ConsultarMarcas", "{""tipo_consulta"":1,""filtro"":""Cater%2001""}"))(0)("MyTable").Skip(1)
        Assert.Equal({"CAT2001"}, linhas.Select(Function(l) CStr(l("Codigo_marc"))))
    End Sub
End Class
