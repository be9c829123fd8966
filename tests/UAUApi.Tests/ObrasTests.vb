Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class ObrasTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The active works are answered with their data; an inactive one is left out.</summary>
    <Fact>
    Public Sub ObrasAtivasDeixamForaAsInativas()
        api.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (8080, 'Oito mil e oitenta')")
        api.Executar("INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, AtInat_obr) VALUES (8080, 'A8080', 'Torre Norte', 0), (8080, 'B8080', 'Torre Sul', 1)")

        Dim obras = JArray.Parse(api.Postar("Obras/ObterObrasAtivas", "{}")).Where(Function(o) CInt(o("Empresa_obr")) = 8080)
        Assert.Equal({"A8080 Torre Norte"}, obras.Select(Function(o) CStr(o("Cod_obr")) & " " & CStr(o("Descr_obr"))))
    End Sub
End Class
