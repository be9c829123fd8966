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

    ''' <summary>A brand saved as an inclusion (8) is added, saved as an alteration (16) is changed, and then deleted.</summary>
    <Fact>
    Public Sub MarcaEIncluidaAlteradaEExcluida()
        For Each gravacao In {(8, "Volvo"), (16, "Volvo 11000")}
            api.Postar("MarcaModelo/GravarMarca", "{""tipo_operacao"":" & gravacao.Item1 & ",""dados_marca"":{""codigo_marc"":""M11000"",""desc_marc"":""" & gravacao.Item2 & """}}")
        Next
        Assert.Equal("Volvo 11000", CStr(api.Executar("SELECT Desc_marc FROM MarcaModelo WHERE Codigo_marc = 'M11000'")))

        api.Postar("MarcaModelo/ExcluirMarca", "{""codigo_marca"":""M11000""}")

        Assert.Equal(0, CInt(api.Executar("SELECT COUNT(*) FROM MarcaModelo WHERE Codigo_marc = 'M11000'")))
    End Sub
End Class
