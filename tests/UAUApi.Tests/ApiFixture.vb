Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Starts UAUApi as start.sh does: the SQL Server stand-in with the product's schema, then the published
''' site (out/UAUApi, made by build.sh) on the web host that stands in for xsp4, each on 127.0.0.1 and a
''' free port (the site is served from a folder beside it whose Web.config names the stand-in's port), and
''' stops both when the tests of the collection end. The site starts behind the tests' own start
''' (tests/SiteDeTestes), which signs in the user <see cref="Usuario"/> for every request.
''' </summary>
Public Class ApiFixture
    Implements IDisposable

    Private ReadOnly servidor As Process
    Private ReadOnly banco As Process
    Private ReadOnly pasta As String
    Private ReadOnly raiz As String
    Private ReadOnly portaBanco As Integer
    ''' <summary>The application server's port, which the site's appSettings PortaParcelasTempProxy names.</summary>
    Private ReadOnly portaServidorDeAplicacao As Integer = PortaLivre()
    Public ReadOnly Property Cliente As HttpClient
    Public ReadOnly Property Site As String
    Public ReadOnly Property ConexaoBanco As String

    Public Sub New()
        Me.New(False)
    End Sub

    ''' <param name="comOsChecks">True serves the site as start.sh does: its own Global.asax, behind its checks.</param>
    Friend Sub New(comOsChecks As Boolean)
        raiz = Path.GetDirectoryName(GetType(ApiFixture).Assembly.Location)
        While Not File.Exists(Path.Combine(raiz, "Backend.sln"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Dim publicado = Path.Combine(raiz, "out", "UAUApi")
        pasta = Path.Combine(Path.GetTempPath(), "uauapi-" & Guid.NewGuid().ToString("N"))
        Site = Path.Combine(pasta, "UAUApi")
        Directory.CreateDirectory(Site)

        portaBanco = PortaLivre()
        Dim schema = Path.Combine(raiz, "078_TalledexUAURepositorio", "src", "Schema.sql")
        banco = Iniciar(Path.Combine(raiz, "stubs", "SqlServerStandIn", "bin", "Release", "SqlServerStandIn.exe"),
            $"--port {portaBanco} --schema ""{schema}"" --database ""{Path.Combine(pasta, "uau.db")}""")
        Aguardar(portaBanco, "the SQL Server stand-in")
        ConexaoBanco = $"Data Source=127.0.0.1,{portaBanco};Initial Catalog=UAU;User ID=usruau;Password=123;Encrypt=false;Pooling=false"

        File.WriteAllText(Path.Combine(Site, "Web.config"),
            File.ReadAllText(Path.Combine(publicado, "Web.config")).Replace("127.0.0.1,1433", $"127.0.0.1,{portaBanco}") _
            .Replace("key=""PortaParcelasTempProxy"" value=""8900""", $"key=""PortaParcelasTempProxy"" value=""{portaServidorDeAplicacao}""") _
            .Replace("<appSettings>", $"<appSettings>{Environment.NewLine}    <add key=""UsuarioDosTestes"" value=""{Usuario}"" />"))
        If comOsChecks Then
            File.Copy(Path.Combine(publicado, "Global.asax"), Path.Combine(Site, "Global.asax"))
            Process.Start("ln", $"-s ""{Path.Combine(publicado, "bin")}"" ""{Path.Combine(Site, "bin")}""").WaitForExit()
        Else
            File.WriteAllText(Path.Combine(Site, "Global.asax"), "<%@ Application Inherits=""SiteDeTestes.AplicacaoDeTestes"" Language=""C#"" %>")
            Process.Start("cp", $"-rs ""{Path.Combine(publicado, "bin")}"" ""{Path.Combine(Site, "bin")}""").WaitForExit()
            File.Copy(Path.Combine(raiz, "tests", "SiteDeTestes", "bin", "Release", "UAUApi.SiteDeTestes.dll"), Path.Combine(Site, "bin", "UAUApi.SiteDeTestes.dll"))
        End If

        Dim porta = PortaLivre()
        servidor = Iniciar(Path.Combine(raiz, "stubs", "WebHost", "bin", "Release", "UauWebHost.exe"),
            $"--address 127.0.0.1 --port {porta} --root ""{Site}""", pasta)
        Cliente = New HttpClient() With {.BaseAddress = New Uri($"http://127.0.0.1:{porta}/"), .Timeout = TimeSpan.FromMinutes(2)}
        Aguardar(porta, "the web host")
    End Sub

    ''' <summary>Runs sql on the stand-in's database; the first column of its first row, if any.</summary>
    Public Function Executar(sql As String) As Object
        Using conexao As New SqlClient.SqlConnection(ConexaoBanco)
            conexao.Open()
            Using comando As New SqlClient.SqlCommand(sql, conexao)
                Return comando.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>POSTs json to the route api/v1/rota; the answer's text, which must come with 200 OK.</summary>
    Public Function Postar(rota As String, json As String) As String
        Dim resposta = Cliente.PostAsync("api/v1/" & rota, New StringContent(json, Text.Encoding.UTF8, "application/json")).Result
        Dim texto = resposta.Content.ReadAsStringAsync().Result
        Assert.True(resposta.StatusCode = HttpStatusCode.OK, texto)
        Return texto
    End Function

    ''' <summary>
    ''' A client of the library (UAUApi.Client) on the started API. Its constructor's fixed header carries the library's
    ''' placeholder token, whose angle brackets the host's request validation refuses before any route: the header is left
    ''' out (the tests' start reads no such header).
    ''' </summary>
    Public Function ClienteDaBiblioteca(Of T As RestSharp.RestRequest)(criar As Func(Of String, String, T)) As T
        Dim novo = criar(Cliente.BaseAddress.ToString() & "api/v1/", "")
        novo.Parameters.RemoveAll(Function(p) p.Name = "X-TALLEDEX-Authorization")
        Return novo
    End Function

    ''' <summary>The login of the user the tests' start signs in for every request.</summary>
    Public Const Usuario As String = "TESTES"

    ''' <summary>Gives the signed-in user every right in a program.</summary>
    Public Sub Permitir(programa As String)
        Executar($"INSERT INTO Usuarios (Login_usr, Nome_usr) SELECT '{Usuario}', 'API' WHERE NOT EXISTS (SELECT 1 FROM Usuarios WHERE Login_usr = '{Usuario}')")
        Executar($"INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) SELECT '{Usuario}', '{programa}', 126 WHERE NOT EXISTS (SELECT 1 FROM UsrProg WHERE User_up = '{Usuario}' AND Prog_up = '{programa}')")
    End Sub

    ''' <summary>
    ''' The site's attachment folder (ConfGeral WCaminhoFoto), inside the run's folder, set on first use: one for the run,
    ''' as the site keeps the setting once read.
    ''' </summary>
    Public Function PastaDeAnexos() As String
        Dim anexos = Path.Combine(pasta, "anexos")
        If Not Directory.Exists(anexos) Then
            Directory.CreateDirectory(anexos)
            Executar($"INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'WCaminhoFoto', '{anexos}')")
        End If
        Return anexos
    End Function

    ''' <summary>
    ''' Starts the application server (012's ParcelasTempProxy) on the port the site's settings name, on the stand-in's
    ''' database, from a folder of its own whose configuration names both, for the time of acao (it stops itself 30
    ''' seconds after it starts); acao's result.
    ''' </summary>
    Public Function ComServidorDeAplicacao(Of T)(acao As Func(Of T)) As T
        Dim programa = Path.Combine(raiz, "012_ParcelasTemp", "src", "bin", "Release")
        Dim servidorDeAplicacao = Path.Combine(pasta, "ParcelasTempProxy-" & Guid.NewGuid().ToString("N"))
        Process.Start("cp", $"-rs ""{programa}"" ""{servidorDeAplicacao}""").WaitForExit()
        ' Mono reads the configuration beside the program's own file, not beside a link to it.
        File.Delete(Path.Combine(servidorDeAplicacao, "ParcelasTempProxy.exe"))
        File.Copy(Path.Combine(programa, "ParcelasTempProxy.exe"), Path.Combine(servidorDeAplicacao, "ParcelasTempProxy.exe"))
        Dim configuracao = Path.Combine(servidorDeAplicacao, "ParcelasTempProxy.exe.config")
        File.Delete(configuracao)
        File.WriteAllText(configuracao, File.ReadAllText(Path.Combine(programa, "ParcelasTempProxy.exe.config")).Replace("127.0.0.1,1433", $"127.0.0.1,{portaBanco}") _
            .Replace("value=""8900""", $"value=""{portaServidorDeAplicacao}"""))
        Dim processo = Iniciar(Path.Combine(servidorDeAplicacao, "ParcelasTempProxy.exe"), "")
        Try
            Aguardar(portaServidorDeAplicacao, "the application server")
            Return acao()
        Finally
            processo.Kill()
            processo.WaitForExit()
        End Try
    End Function

    Friend Shared Function PortaLivre() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim porta = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Return porta
    End Function

    ''' <summary>
    ''' With a temporary folder, the program keeps its temporary files there (the web host's shadow copy of the site's bin
    ''' is some 125 MB a run), so they go when the folder is deleted.
    ''' </summary>
    Private Shared Function Iniciar(programa As String, argumentos As String, Optional temporaria As String = Nothing) As Process
        Dim info As New ProcessStartInfo("mono", $"""{programa}"" {argumentos}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        If temporaria IsNot Nothing Then info.EnvironmentVariables("TMPDIR") = temporaria
        Dim processo = Process.Start(info)
        processo.BeginOutputReadLine()
        processo.BeginErrorReadLine()
        Return processo
    End Function

    Private Shared Sub Aguardar(porta As Integer, nome As String)
        Dim limite = DateTime.Now.AddSeconds(60)
        Do
            Try
                Using conexao As New TcpClient("127.0.0.1", porta)
                    Exit Do
                End Using
            Catch ex As SocketException
                If DateTime.Now > limite Then Throw New TimeoutException(nome & " did not start", ex)
                Thread.Sleep(250)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cliente.Dispose()
        For Each processo In {servidor, banco}
            If Not processo.HasExited Then processo.Kill()
            processo.WaitForExit(10000)
        Next
        Directory.Delete(pasta, True)
    End Sub
End Class

<CollectionDefinition("Api")>
Public Class ApiCollection
    Implements ICollectionFixture(Of ApiFixture)
End Class
