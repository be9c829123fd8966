Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class RelatorioContabilTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The companies of a chart mask in a fiscal year are those the user works in, once each.</summary>
    <Fact>
    Public Sub EmpresasDaMascaraSaoAsDoUsuario()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (8120, 'Contabil 8120'), (8121, 'Contabil 8121')")
        api.Executar("INSERT INTO MascaraPlcEmp (Num_msc, Ano_msc, Descr_msc) VALUES (8120, 2024, 'Mascara 8120')")
        api.Executar("INSERT INTO MascaraGeralEmpresa (Empresa_mge, Ano_mge, NumMsc_mge) VALUES (8120, 2024, 8120), (8121, 2024, 8120)")
        api.Executar("INSERT INTO ObrUsr (Usr_uo, Obr_uo, Emp_uo) VALUES ('U8120', 'A8120', 8120), ('U8120', 'B8120', 8120), ('U8121', 'A8121', 8121)")

        Dim empresas = CType(JArray.Parse(api.Postar("RelatorioContabil/ConsultarEmpresasPorPeriodoEMascara",
            "{""ano_fiscal"":2024,""usuario"":""U8120"",""numero_mascara"":""8120""}"))(0), JObject).Properties().First().Value.Skip(1)
        Assert.Equal({"8120 Contabil 8120"}, empresas.Select(Function(e) CStr(e("Empresa_mge")) & " " & CStr(e("Desc_emp"))))
    End Sub
End Class
