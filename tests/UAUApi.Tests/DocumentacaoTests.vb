' Checks the Swagger 2.0 document served at swagger/docs/v1 against routes read by reflection from
' the site's bin/UAUApi.dll. Every documented path must sit under /api/v1/, and every route of a
' v1 controller action carrying an attribute whose name begins with Integracao must appear.
' RotasDeIntegracaoV1 builds the expected list from the ApiVersion, RoutePrefix and Route
' attributes, and Argumentos pulls each attribute's first constructor argument as a string.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DocumentacaoTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>
    ''' The v1 document lists every integration route (actions marked Integracao) of the
    ''' controllers built into the published UAUApi.dll, and nothing outside api/v1.
    ''' </summary>
    <Fact>
    Public Sub DocumentoV1ListaAsRotasDeIntegracaoDosControllers()
        Dim resposta = api.Cliente.GetAsync("swagger/docs/v1").Result
        Assert.Equal(HttpStatusCode.OK, resposta.StatusCode)
        Dim documento = JObject.Parse(resposta.Content.ReadAsStringAsync().Result)
        Assert.Equal("2.0", documento.Value(Of String)("swagger"))
        Dim caminhos = CType(documento("paths"), JObject).Properties().Select(Function(p) p.Name).ToList()

        Assert.All(caminhos, Sub(c) Assert.StartsWith("/api/v1/", c))
        Dim esperados = RotasDeIntegracaoV1(Path.Combine(api.Site, "bin", "UAUApi.dll"))
        Assert.All(esperados, Sub(e) Assert.Contains(e, caminhos))
    End Sub

    Private Shared Function RotasDeIntegracaoV1(dll As String) As List(Of String)
        Dim rotas As New List(Of String)
        ' Attributes are read as CustomAttributeData, so their types are matched by name only and
        ' their constructors never run.
        For Each tipo In Assembly.LoadFrom(dll).GetTypes().Where(Function(t) t.Name.EndsWith("Controller") AndAlso Not t.IsAbstract)
            Dim atributos = CustomAttributeData.GetCustomAttributes(tipo)
            Dim versoes = Argumentos(atributos, "ApiVersionAttribute")
            ' A controller with no ApiVersion attribute counts as v1, while one that lists
            ' versions without 1.0 is skipped.
            If versoes.Any() AndAlso Not versoes.Contains("1.0") Then Continue For
            Dim prefixo = Argumentos(atributos, "RoutePrefixAttribute").FirstOrDefault()
            For Each metodo In tipo.GetMethods(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                Dim doMetodo = CustomAttributeData.GetCustomAttributes(metodo)
                If Not doMetodo.Any(Function(a) a.AttributeType.Name.StartsWith("Integracao")) Then Continue For
                For Each rota In Argumentos(doMetodo, "RouteAttribute")
                    ' A route starting with ~/ ignores the prefix. Otherwise prefix
                    ' api/v{version:apiVersion}/Obras with route Consultar becomes
                    ' /api/v1/Obras/Consultar.
                    Dim completa = If(rota.StartsWith("~/"), rota.Substring(2), If(prefixo Is Nothing, rota, prefixo & "/" & rota))
                    rotas.Add("/" & completa.Replace("{version:apiVersion}", "1").Split("?"c)(0))
                Next
            Next
        Next
        ' The same path can come from more than one action or Route attribute.
        Return rotas.Distinct().ToList()
    End Function

    Private Shared Function Argumentos(atributos As IEnumerable(Of CustomAttributeData), nome As String) As List(Of String)
        Return atributos.Where(Function(a) a.AttributeType.Name = nome AndAlso a.ConstructorArguments.Count > 0) _
                        .Select(Function(a) CStr(a.ConstructorArguments(0).Value)).ToList()
    End Function
End Class
