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
    Private correio As Process
    Private s3 As Process
    Private ReadOnly portaBanco As Integer
    ''' <summary>The application server's port, which the site's appSettings PortaParcelasTempProxy names.</summary>
    Private ReadOnly portaServidorDeAplicacao As Integer = PortaLivre()
    Public ReadOnly Property Cliente As HttpClient
    Public ReadOnly Property Site As String
    Public ReadOnly Property ConexaoBanco As String
    ''' <summary>The port of the S3 stand-in (stubs/S3) that the site's S3 client is pointed at (the SDK's AWS_ENDPOINT_URL_S3); the tests that reach it start it (<see cref="ArmazenamentoS3"/>).</summary>
    Public ReadOnly Property PortaS3 As Integer = PortaLivre()
    ''' <summary>The port the site's settings name for the support site's web service (its stand-in is started by the tests that reach it).</summary>
    Public ReadOnly Property PortaSite As Integer = PortaLivre()
    ''' <summary>The port the site's Web.config names for the payment intermediary (appSettings PJBankUrl).</summary>
    Public ReadOnly Property PortaPJBank As Integer = PortaLivre()
    ''' <summary>The port the site's Web.config names for the signature services (appSettings ClickSignUrl, AssineOnlineUrl).</summary>
    Public ReadOnly Property PortaAssinaturas As Integer = PortaLivre()

    Public Sub New()
        Me.New(False)
    End Sub

    ''' <param name="comOsChecks">True serves the site as start.sh does: its own Global.asax, behind its checks.</param>
    Friend Sub New(comOsChecks As Boolean)
        Dim raiz = ApiFixture.Raiz
        Dim publicado = Path.Combine(raiz, "out", "UAUApi")
        pasta = Path.Combine(Path.GetTempPath(), "uauapi-" & Guid.NewGuid().ToString("N"))
        Site = Path.Combine(pasta, "UAUApi")
        Directory.CreateDirectory(Site)

        portaBanco = PortaLivre()
        Dim schema = Path.Combine(raiz, "src", "Talledex.UAU.Repositorio", "Schema.sql")
        banco = Iniciar(Path.Combine(raiz, "stubs", "SqlServerStandIn", "bin", "Release", "SqlServerStandIn.exe"),
            $"--port {portaBanco} --schema ""{schema}"" --database ""{Path.Combine(pasta, "uau.db")}""")
        Aguardar(portaBanco, "the SQL Server stand-in")
        ConexaoBanco = $"Data Source=127.0.0.1,{portaBanco};Initial Catalog=UAU;User ID=usruau;Password=123;Encrypt=false;Pooling=false"
        ' The S3 attachment settings (integration "AWS S3": the S3 stand-in's key and secret, its bucket, files renamed by their key),
        ' in before the site reads any and left for the run: each thread of the site keeps the storage settings it read first.
        Executar("INSERT INTO Integracao (Nome_int, Descr_int, DataCad_int, Ativo_int) VALUES ('AWS S3', 'Armazenamento de arquivos AWS S3', '2024-01-01', 1)")
        Executar("INSERT INTO IntegracaoConfig (NumInt_intc, Configuracao_intc, Valor_intc, Ativo_intc) SELECT Num_int, c.Nome, c.Valor, 1 FROM Integracao, " &
            "(SELECT 'AWS Key' AS Nome, 'S3RVER' AS Valor UNION ALL SELECT 'AWS Secret', 'S3RVER' UNION ALL SELECT 'AWS BucketName', 'anexos' " &
            "UNION ALL SELECT 'RenomearArquivo', '1') c WHERE Nome_int = 'AWS S3'")

        File.WriteAllText(Path.Combine(Site, "Web.config"),
            File.ReadAllText(Path.Combine(publicado, "Web.config")).Replace("127.0.0.1,1433", $"127.0.0.1,{portaBanco}") _
            .Replace("http://127.0.0.1:9311/", $"http://127.0.0.1:{PortaPJBank}/") _
            .Replace("127.0.0.1:9001/", $"127.0.0.1:{PortaSite}/") _
            .Replace("http://127.0.0.1:9310", $"http://127.0.0.1:{PortaAssinaturas}") _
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
            $"--address 127.0.0.1 --port {porta} --root ""{Site}""", pasta, $"http://127.0.0.1:{PortaS3}")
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
    ''' The S3 stand-in (stubs/S3) on <see cref="PortaS3"/> with the settings' bucket "anexos" in the run's folder, started on first
    ''' use and left for the run, as the settings naming it are.
    ''' </summary>
    Public Sub ArmazenamentoS3()
        If s3 IsNot Nothing Then Return
        s3 = Process.Start(New ProcessStartInfo("node", $"""{Path.Combine(Raiz, "stubs", "S3", "S3Server.js")}"" {PortaS3} ""{Path.Combine(pasta, "s3")}"" anexos") With {.UseShellExecute = False})
        Aguardar(PortaS3, "the S3 stand-in")
    End Sub

    ''' <summary>The repository's root: the folder above the tests that holds Backend.sln.</summary>
    Friend Shared ReadOnly Property Raiz As String
        Get
            Dim pasta = Path.GetDirectoryName(GetType(ApiFixture).Assembly.Location)
            While Not File.Exists(Path.Combine(pasta, "Backend.sln"))
                pasta = Path.GetDirectoryName(pasta.TrimEnd(Path.DirectorySeparatorChar))
            End While
            Return pasta
        End Get
    End Property

    ''' <summary>Starts the stand-in stubs/pasta (its Release build, programa) on the port and waits until it listens.</summary>
    Friend Shared Function IniciarStandIn(pasta As String, programa As String, porta As Integer) As Process
        Dim processo = Iniciar(Path.Combine(Raiz, "stubs", pasta, "bin", "Release", programa), $"--port {porta}")
        Aguardar(porta, programa)
        Return processo
    End Function

    ''' <summary>
    ''' Gives the login a mail account (UsuarioEmail, "SMTP Padrão") and a corporate account of the same name
    ''' (EmailCorporativo) on the mail server the tests start on first use: MailDev (npm, installed by .ci/run), which asks
    ''' the account's login and password and keeps each message as a .eml file in the run's folder "correio".
    ''' </summary>
    Public Sub ContaDeEmail(login As String)
        Dim senha = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)().AlgorithmAes.Encriptografar("senha-smtp")
        If correio Is Nothing Then
            Dim porta = PortaLivre()
            correio = Process.Start(New ProcessStartInfo("maildev", $"--smtp {porta} --ip 127.0.0.1 --disable-web --silent " &
                $"--incoming-user smtp --incoming-pass senha-smtp --mail-directory ""{Path.Combine(pasta, "correio")}""") With {.UseShellExecute = False})
            Aguardar(porta, "MailDev")
            Executar($"INSERT INTO ConfiguracaoEmail (ServidorSmtp_ConfEm, PortaSMTP_ConfEm, UsarSSL_confEm) VALUES ('127.0.0.1', '{porta}', 0)")
        End If
        Executar("INSERT INTO UsuarioEmail (ServidorSmtp_UsrEmail, Usr_UsrEmail, UsuarioSMTP_UsrEmail, SenhaSMTP_UsrEmail, TipoEnvio_UsrEmail, Remetente_UsrEmail) " &
                 $"SELECT '127.0.0.1', '{login}', 'smtp', '{senha}', 'SMTP Padrão', '{login}@example.com' WHERE NOT EXISTS (SELECT 1 FROM UsuarioEmail WHERE Usr_UsrEmail = '{login}')")
        Executar("INSERT INTO EmailCorporativo (EmailRemetente_EmailCorp, ServidorSMTP_EmailCorp, NomeRemetente_EmailCorp, UsuarioSMTP_EmailCorp, SenhaSMTP_EmailCorp, TipoEnvio_EmailCorp) " &
                 $"SELECT '{login}', '127.0.0.1', '{login}', 'smtp', '{senha}', 'SMTP Padrão' WHERE NOT EXISTS (SELECT 1 FROM EmailCorporativo WHERE EmailRemetente_EmailCorp = '{login}')")
    End Sub

    ''' <summary>The message the mail server got for the address, waiting a little for it; Nothing when none came.</summary>
    Public Function EmailRecebido(destinatario As String) As MimeKit.MimeMessage
        For tentativa = 1 To 20
            For Each arquivo In If(Directory.Exists(Path.Combine(pasta, "correio")), Directory.GetFiles(Path.Combine(pasta, "correio"), "*.eml"), {})
                Dim mensagem = MimeKit.MimeMessage.Load(arquivo)
                If mensagem.To.Mailboxes.Concat(mensagem.Cc.Mailboxes).Any(Function(m) m.Address = destinatario) Then Return mensagem
            Next
            Thread.Sleep(250)
        Next
        Return Nothing
    End Function

    ''' <summary>Asserts that the address got a mail of the program's default external subject holding the text.</summary>
    Public Sub AssertEmailExterno(destinatario As String, texto As String)
        Dim email = EmailRecebido(destinatario)
        Assert.Equal("Mensagem Externa do Uau!", email?.Subject)
        Assert.Contains(texto, email.HtmlBody)
    End Sub

    ''' <summary>Runs the calls with ConfGeral wEnviaEmailExterno "Sim" (pendencies' and tickets' notices also go by mail), then takes it away.</summary>
    Public Sub ComEmailExterno(chamadas As Action)
        Executar("INSERT INTO ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) VALUES ('ConfGeral', 'wEnviaEmailExterno', 'Sim')")
        Try
            chamadas()
        Finally
            Executar("DELETE FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'wEnviaEmailExterno'")
        End Try
    End Sub

    ''' <summary>
    ''' A comment category whose workflow (link number vinculo) has one step for the responsible, with mail or not, and
    ''' that asks for the client's evaluation when the ticket closes.
    ''' </summary>
    Public Sub CategoriaComFluxo(categoria As String, vinculo As Integer, responsavel As String, comEmail As Boolean)
        Executar($"INSERT INTO CategoriasDeComentario (Codigo_cger, Desc_cger, NumVcwf_CGer, GerarAvaliacao_cger) VALUES ('{categoria}', 'Categoria {vinculo}', {vinculo}, 1)")
        Executar($"INSERT INTO VinculoCategoriaWorkFlow (Num_vcwf, Tipo_vcwf) VALUES ({vinculo}, 0)")
        Executar($"INSERT INTO WorkFlow (NumVcwf_Wkf, NumWorkflow_wkf, DataCad_wkf, UsrCad_wkf, Prazo_wkf) VALUES ({vinculo}, 1, '2026-01-01', '{responsavel}', 1)")
        Executar("INSERT INTO PassoWorkflow (NumVcwf_pwf, NumWorkflow_pwf, NumPasso_pwf, UsrResp_pwf, Obs_pwf, ComEmail_pwf, TempoTermino_pwf, UsrCad_pwf, DataCad_pwf, Decisao_pwf, VisivelUAUweb_pwf, MultiplaResposta_pwf) " &
                 $"VALUES ({vinculo}, 1, 1, '{responsavel}', 'Passo {vinculo}', {If(comEmail, 1, 0)}, 1, '{responsavel}', '2026-01-01', 0, 0, 0)")
        Executar($"INSERT INTO PassoWorkFlowSeq (NumPasso_pwfs, NumWorkflow_pwfs, NumVcwf_pwfs, Num_pwfs, NumSeq_pwfs, Caminho_pwfs) VALUES (1, 1, {vinculo}, 1, NULL, 0)")
        Executar("INSERT INTO ConfigAvaliacaoAtendimento (Num_caa, UsrAlt_caa, Mensagem_caa, AtInat_caa, DataAlt_caa) SELECT 1, 'TESTES', '{\rtf1\ansi Atendimento $#Atendimento#$ encerrado.\par}', 0, '2026-01-01' " &
                 "WHERE NOT EXISTS (SELECT 1 FROM ConfigAvaliacaoAtendimento)")
    End Sub

    ''' <summary>
    ''' Starts the application server (012's ParcelasTempProxy) on the port the site's settings name, on the stand-in's
    ''' database, from a folder of its own whose configuration names both, for the time of acao (it stops itself 30
    ''' seconds after it starts); acao's result.
    ''' </summary>
    Public Function ComServidorDeAplicacao(Of T)(acao As Func(Of T)) As T
        Dim programa = Path.Combine(raiz, "src", "ParcelasTempProxy", "bin", "Release")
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
    ''' is some 125 MB a run), so they go when the folder is deleted. An S3 address goes into that process's own
    ''' AWS_ENDPOINT_URL_S3, not the tests' process's, which a fixture of another collection may be setting meanwhile.
    ''' </summary>
    Friend Shared Function Iniciar(programa As String, argumentos As String, Optional temporaria As String = Nothing, Optional enderecoS3 As String = Nothing) As Process
        Dim info As New ProcessStartInfo("mono", $"""{programa}"" {argumentos}") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        If temporaria IsNot Nothing Then info.EnvironmentVariables("TMPDIR") = temporaria
        If enderecoS3 IsNot Nothing Then info.EnvironmentVariables("AWS_ENDPOINT_URL_S3") = enderecoS3
        Dim processo = Process.Start(info)
        processo.BeginOutputReadLine()
        processo.BeginErrorReadLine()
        Return processo
    End Function

    Friend Shared Sub Aguardar(porta As Integer, nome As String)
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
        For Each processo In {servidor, banco, correio, s3}.Where(Function(p) p IsNot Nothing)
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
