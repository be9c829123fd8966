' Tests for the dashboard routes: reading one dashboard with its model, listing all dashboards and
' models, running a query sent in the request, and loading a dashboard's compressed data. Rows are
' inserted directly into the database, each test under its own codes. The table routes answer an
' array whose first object holds the table, and the tests skip that table's first entry before
' reading rows.
Imports Newtonsoft.Json.Linq

<Collection("Api")>
Public Class DashboardTests
    Private ReadOnly api As ApiFixture

    Public Sub New(api As ApiFixture)
        Me.api = api
    End Sub

    ''' <summary>The dashboard asked for comes with its model's query and description.</summary>
    <Fact>
    Public Sub DashboardPorNumeroVemComOModelo()
        api.Executar("INSERT INTO DashboardModelo (Num_dashmod, NumCons_dashmod, IntExtCons_dashmod, Descricao_dashmod) VALUES (7000, 7010, 1, 'Modelo Sete'), (7001, 7011, 0, 'Modelo Outro')")
        api.Executar("INSERT INTO Dashboard (Num_dash, NumDashMod_dash, Nome_dash, AtInat_dash) VALUES (7000, 7000, 'Painel Sete', 0), (7001, 7001, 'Painel Outro', 0)")

        ' A second dashboard, 7001 with its own model, is inserted so the check shows the num_dash
        ' filter leaves it out.
        Dim linhas = JArray.Parse(api.Postar("Dashboard/ConsultarDashboardPorNumeroDoDashboard", "{""num_dash"":7000}"))(0)("Dashboard").Skip(1)

        Assert.Equal({"Painel Sete 7010 Modelo Sete"}, linhas.Select(Function(l) $"{l("Nome_dash")} {l("NumCons_dashmod")} {l("Descricao_dashmod")}"))
    End Sub

    ''' <summary>
    ''' Every dashboard, active or not, with its model; every model; and a dashboard's query run as it is sent,
    ''' its rows answered.
    ''' </summary>
    <Fact>
    Public Sub TodosOsDashboardsModelosEConsulta()
        api.Executar("INSERT INTO DashboardModelo (Num_dashmod, NumCons_dashmod, IntExtCons_dashmod, Descricao_dashmod) VALUES (12080, 12090, 1, 'Modelo 12080'), (12081, 12091, 0, 'Modelo 12081')")
        api.Executar("INSERT INTO Dashboard (Num_dash, NumDashMod_dash, Nome_dash, AtInat_dash) VALUES (12080, 12080, 'Painel 12080', 0), (12081, 12081, 'Painel 12081', 1)")
        ' Reads the first property of the first object whatever its name, then drops the table's
        ' first entry.
        Dim tabela = Function(rota As String, json As String) CType(JArray.Parse(api.Postar("Dashboard/" & rota, json))(0), JObject).Properties().First().Value.Skip(1)

        ' Integer division by 100 equal to 120 keeps codes 12000 to 12099, so only this test's
        ' dashboards 12080 and 12081 are checked. OrderBy makes the check independent of the order
        ' the route returns.
        Assert.Equal({"Painel 12080 0 Modelo 12080", "Painel 12081 1 Modelo 12081"}, tabela("ConsultarTodosDashboards", "{}").
            Where(Function(l) CInt(l("Num_dash")) \ 100 = 120).Select(Function(l) $"{l("Nome_dash")} {l("AtInat_dash")} {l("Descricao_dashmod")}").OrderBy(Function(l) l))
        Assert.Equal({"12080 12090", "12081 12091"}, tabela("ConsultarTodosDashboardsModelos", "{}").
            Where(Function(l) CInt(l("Num_dashmod")) \ 100 = 120).Select(Function(l) $"{l("Num_dashmod")} {l("NumCons_dashmod")}").OrderBy(Function(l) l))
        ' The SQL sent in "query" runs as written, so its single row comes back as the answer.
        Assert.Equal({"Painel 12081"}, tabela("ExecutarQueryDashboard", "{""query"":""SELECT Nome_dash FROM Dashboard WHERE Num_dash = 12081""}").Select(Function(l) CStr(l("Nome_dash"))))
    End Sub

    ''' <summary>A dashboard's data are its model's general query run, answered as the zlib-compressed JSON of the rows.</summary>
    <Fact>
    Public Sub DadosDoDashboardSaoAConsultaDoModelo()
        ' General query 12120 with IntExt 0 is the one model 12120 points to, through NumCons
        ' 12120 and IntExtCons 0. Its own ORDER BY Num_dash fixes the order checked below.
        api.Executar("INSERT INTO ConsultaGeral (IntExt_cgr, Num_cgr, Descr_cgr, ClausulaSql_cgr) VALUES (0, 12120, 'Paineis 12120', 'SELECT Nome_dash FROM Dashboard WHERE Num_dash BETWEEN 12120 AND 12121 ORDER BY Num_dash')")
        api.Executar("INSERT INTO DashboardModelo (Num_dashmod, NumCons_dashmod, IntExtCons_dashmod, Descricao_dashmod) VALUES (12120, 12120, 0, 'Modelo 12120')")
        api.Executar("INSERT INTO Dashboard (Num_dash, NumDashMod_dash, Nome_dash, AtInat_dash) VALUES (12120, 12120, 'Painel 12120', 0), (12121, 12120, 'Painel 12121', 0)")

        ' The route answers a JSON string holding Base64 text, decoded here to the compressed
        ' bytes.
        Dim compactado = Convert.FromBase64String(CStr(JToken.Parse(api.Postar("Dashboard/CarregarDadosDashboard", "{""num_dash"":12120,""numdash_modelo"":12120}"))))
        Dim json As String
        ' DeflateStream reads raw deflate data, so the reader starts after the two-byte zlib
        ' header that comes before it.
        Using leitor As New IO.StreamReader(New IO.Compression.DeflateStream(New IO.MemoryStream(compactado, 2, compactado.Length - 2), IO.Compression.CompressionMode.Decompress))
            json = leitor.ReadToEnd()
        End Using

        Assert.Equal({"Painel 12120", "Painel 12121"}, JObject.Parse(json)("consultaGeral").Select(Function(l) CStr(l("Nome_dash"))))
    End Sub
End Class
