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

    ''' <summary>The rows of the first table of a data set the API answered (the first row gives the column types).</summary>
    Private Shared Function Linhas(texto As String) As IEnumerable(Of JToken)
        Return CType(JArray.Parse(texto)(0), JObject).Properties().First().Value.Skip(1)
    End Function

    ''' <summary>
    ''' A company read by code (its data and its row), a setting of it, the companies a user works in, and the active
    ''' companies (an inactive one left out).
    ''' </summary>
    <Fact>
    Public Sub EmpresaEConsultadaComSuaConfiguracaoUsuariosEAtivas()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp, AtInat_emp) VALUES (10002, 'Construtora 10002', '10002000000100', 0), (10003, 'Extinta 10003', '10003000000100', 1)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U10030', 10002, 'E1000'), ('U10030', 10002, 'E1001')")
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (10002, 0, 0, 'WPrazo', '5')")

        Assert.Equal({"Construtora 10002"}, Linhas(api.Postar("Empresa/ConsultarEmpresa", "{""codigoEmpresa"":10002}")).Select(Function(l) CStr(l("Desc_emp"))))
        Assert.Equal({"10002000000100"}, Linhas(api.Postar("Empresa/ConsultarEmpresaPorChave", "{""num_emp"":10002}")).Select(Function(l) CStr(l("CGC_emp"))))
        Assert.Equal("""5""", api.Postar("Empresa/ConsultarConfigEmpresa", "{""empresa"":10002,""config"":""WPrazo""}"))
        Assert.Equal({10002}, Linhas(api.Postar("Empresa/ConsultarEmpresasPorUsuario", "{""usuario_logado"":""U10030""}")).Select(Function(l) CInt(l("Codigo_emp"))))

        Dim ativas = JArray.Parse(api.Postar("Empresa/ObterEmpresasAtivas", "")).Select(Function(e) CInt(e("Codigo_emp"))).ToList()
        Assert.Contains(10002, ativas)
        Assert.DoesNotContain(10003, ativas)
    End Sub

    ''' <summary>A company's code and a CNPJ pattern filter together, either one matching.</summary>
    <Fact>
    Public Sub DadosBasicosPorCodigoOuCnpj()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp, CGC_emp) VALUES (31200, 'Alfa 31200', '31200000000100'), (31201, 'Beta 31201', '31201000000100'), (31202, 'Gama 31202', '31202000000100')")
        api.Executar("INSERT INTO EmpRH (Empresa_erh, CodNatJur_erh) VALUES (31200, '2062'), (31201, '2062'), (31202, '2062')")

        Dim empresas = JArray.Parse(api.Postar("Empresa/ConsultarDadosBasicosEmpresasPorFiltro", "{""Empresa"":31200,""Cnpj"":""31201%"",""LimitarRetornoEm"":10}"))

        Assert.Equal({31200, 31201}, empresas.Select(Function(e) CInt(e("Codigo"))).OrderBy(Function(c) c))
    End Sub

    ''' <summary>
    ''' The companies of a user leave company 0 out, though the user has works in it; a company's setting is read from
    ''' its company-wide row only (type 0), so one stored for a work alone answers empty.
    ''' </summary>
    <Fact>
    Public Sub EmpresasDoUsuarioSemAZeroEConfiguracaoSoDaEmpresa()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) SELECT 0, 'Modelo' WHERE NOT EXISTS (SELECT 1 FROM Empresas WHERE Codigo_emp = 0)")
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (31203, 'Construtora 31203')")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Emp_uo, Obr_uo) VALUES ('U31203', 0, 'E3120'), ('U31203', 31203, 'E3120')")
        api.Executar("INSERT INTO ConfigEmpresas (CodEmp_cfg, Tipo_cfg, CodTipo_cfg, Configuracao_cfg, Valor_cfg) VALUES (31203, 1, 7, 'WPrazo', '9')")

        Assert.Equal({31203}, Linhas(api.Postar("Empresa/ConsultarEmpresasPorUsuario", "{""usuario_logado"":""U31203""}")).Select(Function(l) CInt(l("Codigo_emp"))))
        Assert.Equal("""""", api.Postar("Empresa/ConsultarConfigEmpresa", "{""empresa"":31203,""config"":""WPrazo""}"))
    End Sub
End Class
