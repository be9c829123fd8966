Imports System.Net
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ObrasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The active works are answered with their data, their CEI too; an inactive one is left out.</summary>
    <Fact>
    Public Sub ObrasAtivasDeixamForaAsInativas()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (8080, 'Oito mil e oitenta')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, AtInat_obr, CEI_obr) VALUES (8080, 'A8080', 'Torre Norte', 0, '510012345678'), (8080, 'B8080', 'Torre Sul', 1, '')")

        Dim obras = JArray.Parse(api.Postar("Obras/ObterObrasAtivas", "{}")).Where(Function(o) CInt(o("Empresa_obr")) = 8080)
        Assert.Equal({"A8080 Torre Norte 510012345678"}, obras.Select(Function(o) CStr(o("Cod_obr")) & " " & CStr(o("Descr_obr")) & " " & CStr(o("CEI_obr"))))
    End Sub

    ''' <summary>A work read by its company and code comes with its data; a code longer than five characters is answered with the reason.</summary>
    <Fact>
    Public Sub ObraPorChave()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (12010, 'Doze mil e dez')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (12010, 'OC121', 'Bloco A'), (12010, 'OC122', 'Bloco B')")

        Dim obras = JArray.Parse(api.Postar("Obras/ConsultarObraPorChave", "{""empresa"":12010,""obra"":""OC122""}")).Skip(1)
        Dim longa = api.Cliente.PostAsync("api/v1/Obras/ConsultarObraPorChave", New StringContent("{""empresa"":12010,""obra"":""OC1221""}", Text.Encoding.UTF8, "application/json")).Result

        Assert.Equal({"12010 OC122 Bloco B"}, obras.Select(Function(o) $"{o("Empresa_obr")} {o("Cod_obr")} {o("Descr_obr")}"))
        Assert.Equal(HttpStatusCode.BadRequest, longa.StatusCode)
        Assert.Equal("Código da obra deve ter no máximo 5 caracteres.", longa.Content.ReadAsStringAsync().Result)
    End Sub

    ''' <summary>The open months of a work run from its start to its end, less the months closed for it.</summary>
    <Fact>
    Public Sub MesesAbertosDaObraDeixamForaOsFechados()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (12011, 'Doze mil e onze')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, DtIni_obr, Dtfim_obr) VALUES (12011, 'OM121', 'Galpao', '2024-01-01', '2024-04-30')")
        api.Executar("INSERT INTO Volta (Empresa_vo, Obra_vo, Mes_vo) VALUES (12011, 'OM121', '2024-02-01')")

        Dim meses = JArray.Parse(api.Postar("Obras/ObterMesesAbertosPorEmpresaObra", "{""empresaObra"":""12011|OM121""}"))

        Assert.Equal({"2024-01-01", "2024-03-01", "2024-04-01"}, meses.Select(Function(m) CDate(m).ToString("yyyy-MM-dd")))
    End Sub

    ''' <summary>A work that starts mid-month has its last month open too, though the end falls before that month's start day.</summary>
    <Fact>
    Public Sub MesesAbertosDaObraIniciadaNoMeioDoMesVaoAteOUltimo()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (11500, 'Onze mil e quinhentos')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, DtIni_obr, Dtfim_obr) VALUES (11500, 'OM115', 'Galpao', '2024-01-15', '2024-03-10')")

        Dim meses = JArray.Parse(api.Postar("Obras/ObterMesesAbertosPorEmpresaObra", "{""empresaObra"":""11500|OM115""}"))

        Assert.Equal({"2024-01-01", "2024-02-01", "2024-03-01"}, meses.Select(Function(m) CDate(m).ToString("yyyy-MM-dd")))
    End Sub

    ''' <summary>A work that does not exist has no open months.</summary>
    <Fact>
    Public Sub ObraInexistenteSemMesesAbertos()
        Assert.Empty(JArray.Parse(api.Postar("Obras/ObterMesesAbertosPorEmpresaObra", "{""empresaObra"":""31200|OX312""}")))
    End Sub
End Class
