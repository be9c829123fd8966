Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DiarioObraTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The diaries of a work in the statuses asked for, with the company's and the work's descriptions.</summary>
    <Fact>
    Public Sub DiariosDaObraSaoOsDoStatusPedido()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (40, 'Quarenta')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (40, 'D1', 'Torre')")
        api.Executar("INSERT INTO DiarioObra (Empresa_dob, Obra_dob, Num_dob, Data_dob, Status_dob) VALUES (40, 'D1', 1, '2024-03-01', 0), (40, 'D1', 2, '2024-03-02', 1)")

        Dim linhas = JArray.Parse(api.Postar("DiarioObra/ConsultarDadosDiariosDeObra", "{""codigo_empresa"": 40, ""codigo_obra"": ""D1"", ""status"": ""0""}"))(0)("Table").Skip(1)
        Assert.Equal({"1 Quarenta Torre"}, linhas.Select(Function(l) $"{l("Num_dob")} {l("Desc_emp")} {l("Descr_obr")}"))
    End Sub
End Class
