Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class EmpresaTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The companies whose name fits the pattern come with their HR legal nature.</summary>
    <Fact>
    Public Sub DadosBasicosVemPelaDescricaoComANaturezaDoRH()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (7000, 'Construtora Sete Mil', '70000000000170'), (7001, 'Incorporadora 7001', '70010000000170')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, CodNatJur_erh) VALUES (7000, '2062'), (7001, '2305')")

        Dim empresas = JArray.Parse(api.Postar("Empresa/ConsultarDadosBasicosEmpresasPorFiltro", "{""DescricaoEmpresa"":""Construtora Sete%"",""LimitarRetornoEm"":10}"))

        Assert.Equal({"7000|70000000000170|2062"}, empresas.Select(Function(e) $"{e("Codigo")}|{e("Cnpj")}|{e("Natureza")}"))
    End Sub
End Class
