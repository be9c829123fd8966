' Provides a Windows Forms configurator for an installed web API whose Web.config sits one folder
' above the bin folder holding this executable. On load it reads that Web.config to set the
' update-mode radio buttons, the installed and updater version labels, and the connection path
' fields. The buttons then do one of several jobs: write the update mode back into appSettings,
' pass the connection paths to an installer class, set the log-on account of two Windows services
' with sc.exe under impersonation, check the updater files and services into an HTML report, or
' run a manual update. Each handler reopens the configuration through its own
' WebConfigurationFileMap, so no configuration object is kept between calls and the form controls
' are the only shared state. Handlers show the wait cursor and status text while working, then
' restore the default cursor and "Pronto.".
Imports System.IO
Imports System.Web
Imports System.Web.Configuration
Imports System.Configuration
Imports System.Security.AccessControl
Imports System.Web.UI

''' <summary>
''' Form whose event handlers and helper routines drive every step; the Handles clauses tie the
''' routines to the designer controls.
''' </summary>
Public Class Configurador
    ''' <summary>
    ''' UAUWEBSER and SERVICOGERMODULOS are Windows service names passed to sc config and to the
    ''' Servicos helper; the file-name constants are appended to folder paths built at run time.
    ''' </summary>
    Private Const UAUWEBSER As String = "UauWebSVC"
    Private Const UAUWEBSERATUALIZADOR As String = "UauWebSER.msi"
    Private Const EXESERVICOUAUWEB As String = "UauWeb_SER.exe"
    Private Const GERMODULOSATUALIZADOR As String = "GerModulos-Atualizador.exe"
    Private Const SERVICOGERMODULOS As String = "UAUGerModuloSvc"
    Private Const SERVICOMONITOR As String = "UAUMonitorsvc"
    ''' <summary>
    ''' Name of the folder under the API's bin folder where the updater files are looked for.
    ''' </summary>
    Private Const DIRETORIO_ATUALIZACAO As String = "Atualizador"
    Private Const EXESERVICOGERMODULOS As String = "GerModulosSvc.exe"
    Private Const EXESERVICOMONITOR As String = "MonitorUAUSvc.exe"
    Private Const DIRETORIOINSTALACAOGERMODULOS As String = "Talledex S.A"
    ''' <summary>
    ''' Updater file whose version is read from the Modulos folder under the UauBDPath setting.
    ''' </summary>
    Private Const UAUWEBATUALIZADORUAU As String = "UauAPI.uau"

    Private Sub Configurador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Dim objJsonFile As FileStream

        ' File.Create returns an open stream, closed at once so the empty output.txt in the
        ' executable's folder is not left locked.
        objJsonFile = File.Create(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\") & "\output.txt")
        objJsonFile.Close()

        ' Each of the three loaders catches its own exceptions and shows a message box, so a
        ' failure in one does not stop the ones after it.
        CarregarTipoAtualizacaoUauWeb()
        PreencherLabelsVersaoInstaladaAtualizador()
        CarregarDadosConexao()

        Me.Cursor = Cursors.Default
        bar.Text = "Pronto."

    End Sub

    Private Sub gravarConexaoBD_Click(sender As Object, e As EventArgs) Handles gravarConexaoBD.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The two blocks are independent: filled connection paths trigger the installer step,
            ' a filled login and password trigger the service account step, and a click with all
            ' four fields filled runs both in that order.
            If caminhoUauBD.Text <> String.Empty And caminhoDirVirtual.Text <> String.Empty Then
                bar.Text = "Gravando a configuração de conexão do banco de dados."
                gravarDadosConexao()
            End If
            If loginUsuario.Text <> String.Empty And senhaUsuario.Text <> String.Empty Then
                bar.Text = "Gravando a configuração de permissão para o serviço UAUWeb e GerModulosUAU."
                gravarPermissaoServicoUauwebGerModulo()
            End If

        Catch ex As System.Exception
            MsgBox("Ocorreu um erro ao gravar as configurações: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

        Me.Cursor = Cursors.Default
        bar.Text = "Pronto."

    End Sub

    Private Sub verificarUauweb_Click(sender As Object, e As EventArgs) Handles verificarUauweb.Click

        Try

            Me.Cursor = Cursors.WaitCursor
            Dim uauWebCaminho As String
            bar.Text = "Iniciando verificação."

            ' Derives the API folder from the executable's location. Example: executable in
            ' C:\api\bin gives the parts "C:\api\" and "", and GetDirectoryName of "C:\api\" gives
            ' C:\api, so Web.config is read from C:\api\Web.config. The first occurrence of the
            ' text "bin" anywhere in the path decides where it is cut.
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")
            Dim caminhoInstalador As String = Path.GetDirectoryName(pathDirBin(0)).TrimEnd("\")
            Dim webConfig As New FileInfo(caminhoInstalador & "\" & "Web.config")

            ' Mapping the virtual root "/" to the physical folder lets WebConfigurationManager
            ' open that Web.config from a desktop process with no web site behind it.
            Dim vdm As New VirtualDirectoryMapping(webConfig.DirectoryName, True, webConfig.Name)
            Dim wcfm As New WebConfigurationFileMap()

            wcfm.VirtualDirectories.Add("/", vdm)

            'Obtem o arquivo web.config
            Dim config As System.Configuration.Configuration
            config = WebConfigurationManager.OpenMappedWebConfiguration(wcfm, "/")

            'Verificando os arquivos de instalação
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao()
            Dim servico As New Dradevio.Utils.Servicos()
            Dim manipulacaoArquivo As New Dradevio.Utils.ManipulacaoArquivos()

            Dim myBulder As New Text.StringBuilder()
            Dim mensagemBlder As New Text.StringBuilder()

            ' The report is built as HTML text and only assigned to htmlRender after every check,
            ' so an exception part way through leaves the previous report on screen.
            myBulder.AppendLine("<html>" +
                "<head>" +
                "<meta http-equiv='Content-Type' content='text/html; charset=utf-8'>" +
            "</head>")

            bar.Text = "Verificando arquivo de instalação do serviço UAUWeb."

            ' Paths start from the opened Web.config's own folder, so both files are expected
            ' under <API folder>\bin\Atualizador.
            resultado = VerificarArquivosInstalacao(Path.Combine(Path.GetDirectoryName(config.FilePath).TrimEnd("\") & "\bin\" & DIRETORIO_ATUALIZACAO, UAUWEBSERATUALIZADOR))
            If resultado.Sucesso = False Then
                myBulder.AppendLine("<tr><td><font color='red'>Erro na verificação do arquivo UauWebSER.msi</font></td></tr>")
                myBulder.AppendLine("<tr><td><font color='red'>- Verifique na pasta de instalação da API existe a pasta bin/Atualizador com os arquivos (GerModulos-Atualizador.exe e UauWebSER.msi) necessários para atualização!<br><br></font></td></tr>")
            Else
                myBulder.AppendLine("<tr><td><font color='green'>Sucesso na verificação do arquivo UauWebSER.msi<br><br></font></td></tr>")
            End If

            bar.Text = "Verificando arquivo de instalação do GerModulosUAU."

            resultado = VerificarArquivosInstalacao(Path.Combine(Path.GetDirectoryName(config.FilePath).TrimEnd("\") & "\bin\" & DIRETORIO_ATUALIZACAO, GERMODULOSATUALIZADOR))
            If resultado.Sucesso = False Then
                myBulder.AppendLine("<tr><td><font color='red'>Erro na verificação do arquivo GerModulos-Atualizador.exe</font></td></tr>")
                myBulder.AppendLine("<tr><td><font color='red'>- Verifique na pasta de instalação da API existe a pasta bin/Atualizador com os arquivos (GerModulos-Atualizador.exe e UauWebSER.msi) necessários para atualização!<br><br></font></td></tr>")
            Else
                myBulder.AppendLine("<tr><td><font color='green'>Sucesso na verificação do arquivo GerModulos-Atualizador.exe<br><br></td></tr>")
            End If

            bar.Text = "Verificando instalação do Serviço UAUWeb."

            'Verificando instalação do UauWeb SER
            If servico.VerificarServicoExiste(UAUWEBSER) = False Then
                ' The MSI is run with /quiet only when the service check returns False; a False
                ' result from ExecutarComando adds two red rows, while a True result adds no row
                ' at all.
                uauWebCaminho = Path.GetDirectoryName(config.FilePath).TrimEnd("\") & "\bin\Atualizador\UauWebSER.msi /quiet"
                If manipulacaoArquivo.ExecutarComando(uauWebCaminho) = False Then
                    myBulder.AppendLine("<tr><td><font color='red'>Erro na verificação da instalação do Serviço UauWeb</font></td></tr>")
                    myBulder.AppendLine("<tr><td><font color='red'>- Verifique se o serviço UauWebSVC está instalado. O serviço pode ser instalado a partir do instalador UauWebSER.exe na pasta Atualizador!<br><br></font></td></tr>")
                End If
            Else
                'Inicia o serviço caso não esteja iniciado
                bar.Text = "Iniciando o serviço UAUWeb."
                ' For a service that is found, IniciarServico is called before the green row is
                ' added.
                servico.IniciarServico(UAUWEBSER)
                myBulder.AppendLine("<tr><td><font color='green'>Sucesso na verificação da instalação do Serviço UauWeb<br><br></font></td></tr>")
            End If

            bar.Text = "Verificando instalação do Serviço GerModulosUAU."

            'Verificando instalação do GerModulos
            Dim resultadoServico As Dradevio.Utils.ResultadoExecucao = servico.VerificarGerModulos(Path.GetDirectoryName(config.FilePath).TrimEnd("\") & "\bin\" & DIRETORIO_ATUALIZACAO)
            ' Sucesso and Mensagem are copied into the ResultadoExecucao type used by the other
            ' checks so the same variable and test can be reused.
            resultado = New Talledex.UAU.Comp.ResultadoExecucao With {.Sucesso = resultadoServico.Sucesso, .Mensagem = resultadoServico.Mensagem}
            If resultado.Sucesso = False Then
                myBulder.AppendLine("<tr><td style='color:red'>Erro na verificação da instalação do Serviço GerModulosUAU</font></td></tr>")
                myBulder.AppendLine("<tr><td style='color:red'>- Verifique se o serviço UAUGerModuloSvc está instalado!<br><br></font></td></tr>")
            Else
                myBulder.AppendLine("<tr><td><font color='green'>Sucesso na verificação da instalação do serviço do GerModulosUAU<br><br></font></td></tr>")
            End If

            myBulder.AppendLine("</html>")

            bar.Text = "Gerando o log da verificação."

            'Carrega o html para renderizar
            htmlRender.DocumentText = myBulder.ToString

        Catch ex As Exception
            MsgBox("Ocorreu um erro ao verificar a instalação da API: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

        Me.Cursor = Cursors.Default
        bar.Text = "Pronto."

    End Sub

    Private Sub gravarAtualizacao_Click(sender As Object, e As EventArgs) Handles gravarAtualizacao.Click

        Try

            Me.Cursor = Cursors.WaitCursor
            bar.Text = "Gravando o tipo de atualização."
            Dim radioCheck As RadioButton

            ' Picks the checked radio button inside the atualizacao container; its control Name is
            ' what gets stored, and its Text is used only in the confirmation message.
            radioCheck = atualizacao.Controls.OfType(Of RadioButton).FirstOrDefault(Function(r) r.Checked = True)

            'Carrega a conexao do config setando o path fisico do webconfig
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")
            Dim caminhoInstalador As String = Path.GetDirectoryName(pathDirBin(0)).TrimEnd("\")
            Dim webConfig As New FileInfo(caminhoInstalador & "\" & "Web.config")

            Dim vdm As New VirtualDirectoryMapping(webConfig.DirectoryName, True, webConfig.Name)
            Dim wcfm As New WebConfigurationFileMap()

            wcfm.VirtualDirectories.Add("/", vdm)

            Dim config As System.Configuration.Configuration = Nothing
            config = WebConfigurationManager.OpenMappedWebConfiguration(wcfm, "/")

            Dim configFile As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(config.FilePath)
            ' The read-only attribute is cleared because Save writes to this file.
            If configFile.IsReadOnly Then
                configFile.IsReadOnly = False
            End If

            ' Adds the key on first use and overwrites it afterwards;
            ' ConfigurationSaveMode.Modified writes back only changed settings.
            If config.AppSettings.Settings("AtualizacaoUauWebWs") Is Nothing Then
                config.AppSettings.Settings.Add("AtualizacaoUauWebWs", radioCheck.Name)
                config.Save(ConfigurationSaveMode.Modified)
            Else
                config.AppSettings.Settings("AtualizacaoUauWebWs").Value = radioCheck.Name
                config.Save(ConfigurationSaveMode.Modified)
            End If

            MsgBox("Agora a API será atualizada de forma " & radioCheck.Text & ".", MsgBoxStyle.Information, "Configurador UAUWeb")

        Catch ex As Exception
            MsgBox("Ocorreu um erro ao gravar a forma de atualização: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

        Me.Cursor = Cursors.Default
        bar.Text = "Pronto."

    End Sub

    ''' <summary>
    ''' Hands the connection fields to the instConexao installer class and reports the outcome in
    ''' its own message box.
    ''' </summary>
    Private Sub gravarDadosConexao()

        Try

            'Inicia a instância de instalação
            Dim savedState As New Collections.Specialized.ListDictionary()
            ' instConexao is run as an installer outside setup: the trimmed form values go in as
            ' InstallContext parameters UAUBDINI, DIRETORIO and CAMINHOLOGO, and Install gets an
            ' empty state dictionary.
            Dim oInstConexao As instConexao = New instConexao()
            Dim contextoInstalacao As New System.Configuration.Install.InstallContext()
            contextoInstalacao.Parameters.Add("UAUBDINI", caminhoUauBD.Text.Trim)
            contextoInstalacao.Parameters.Add("DIRETORIO", caminhoDirVirtual.Text.Trim)
            contextoInstalacao.Parameters.Add("CAMINHOLOGO", caminhoLogoEmpresa.Text.Trim)
            'Adiciona o contexto
            oInstConexao.Context = contextoInstalacao

            'Executa a instalacao
            oInstConexao.Install(savedState)

            MsgBox("Arquivo de configuração alterado com sucesso!", MsgBoxStyle.Information, "Configurador UAUWeb")

        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the click handler's Catch does not see
            ' them and goes on to the service account step.
            MsgBox("Ocorreu um erro ao gravar a configuração de conexão do banco de dados: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

    End Sub

    ''' <summary>
    ''' Sets the log-on account of the UauWebSVC and UAUGerModuloSvc services through sc config
    ''' while impersonating the typed user, checks sc's output for failure words, restarts both
    ''' services and ends the impersonation.
    ''' </summary>
    Private Sub gravarPermissaoServicoUauwebGerModulo()

        Dim context As System.Security.Principal.WindowsImpersonationContext = Nothing
        Dim tokenHandle As IntPtr = IntPtr.Zero
        Dim sistema As New Dradevio.Utils.Sistema

        Try
            Dim usuario As String = String.Empty
            Dim dominio As String = String.Empty
            Dim comando As String = String.Empty
            Dim usuariosSeparados() As String = Nothing
            Dim termoDominio As String = String.Empty
            Dim myBulder As New Text.StringBuilder()
            Dim objetoInstalacao As New Dradevio.Utils.ManipulacaoArquivos
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")
            Dim caminhoInstalador As String = Path.GetDirectoryName(pathDirBin(0)).TrimEnd("\")
            Dim caminhoInstalacao() As String = Nothing
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim servico As New Dradevio.Utils.Servicos()

            ' Accepts "/" or "\" as separator. Example: "DOM/svc" becomes "DOM\svc", giving
            ' usuario "svc", termoDominio "DOM" and dominio "DOM\svc"; plain "svc" gives usuario
            ' "svc", no domain and dominio ".\svc". Beyond the first two parts, extra parts are
            ' ignored.
            usuario = loginUsuario.Text.Replace("/", "\")
            usuariosSeparados = Split(usuario, "\")

            If usuariosSeparados.Count > 1 Then
                usuario = usuariosSeparados(1)
                termoDominio = usuariosSeparados(0)
                dominio = loginUsuario.Text
            Else
                usuario = usuariosSeparados(0)
                termoDominio = Nothing
                ' sc accepts ".\name" as a local machine account for obj=.
                dominio = ".\" & usuariosSeparados(0)
            End If

            'Começando uma impersonificação do usuário comum que tem acessoo
            'aos recursos necessários para instalar a aplicação.
            sistema.IniciarImpersonate(usuario, termoDominio, senhaUsuario.Text, context, tokenHandle)

            'Instalação do serviço do UAUWeb
            comando = "config """ & UAUWEBSER & """ obj= """ & dominio.Replace("""", "\""") & """ password= """ & senhaUsuario.Text.Replace("""", "\""") & """"
            ' The sc output is written to output.txt in the API folder (the parent of bin) and
            ' then read back from that file to decide success.
            File.WriteAllText(caminhoInstalador & "\output.txt", ExecutarSc(comando))
            'Necessário o Sleep para dar tempo da execução do SC e verificação do resultado.
            System.Threading.Thread.Sleep(5000)
            Dim objReader As StreamReader
            Dim fullText As String = String.Empty

            ' Only the first line is read; an empty file leaves fullText empty, which counts as
            ' success.
            objReader = My.Computer.FileSystem.OpenTextFileReader(caminhoInstalador & "\output.txt")

            Do While objReader.EndOfStream <> True
                fullText = objReader.ReadLine()
                objReader.Close()
                Exit Do
            Loop

            ' English and Portuguese failure words are both checked. A failure here skips the
            ' GerModulos service, so the second service is configured only after the first
            ' succeeded.
            If fullText.Contains("FAILED") Or fullText.Contains("FALHA") Then
                resultado.Sucesso = False
                resultado.Mensagem = "Ocorreu um erro ao gravar a configuração para o serviço UAUWeb. Verifique os dados informados. Se o usuário estiver em um domínio será necessário digitar seus nomes de domínio e de usuário no formato domínio\usuário."
            Else
                'Instalação do serviço do Germodulos
                comando = "config """ & SERVICOGERMODULOS & """ obj= """ & dominio.Replace("""", "\""") & """ password= """ & senhaUsuario.Text.Replace("""", "\""") & """"
                File.WriteAllText(caminhoInstalador & "\output.txt", ExecutarSc(comando))
                'Necessário o Sleep para dar tempo da execução do SC e verificação do resultado.
                System.Threading.Thread.Sleep(5000)
                objReader = My.Computer.FileSystem.OpenTextFileReader(caminhoInstalador & "\output.txt")

                Do While objReader.EndOfStream <> True
                    fullText = objReader.ReadLine()
                    objReader.Close()
                    Exit Do
                Loop

                If fullText.Contains("FAILED") Or fullText.Contains("FALHA") Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Ocorreu um erro ao gravar a configuração para o serviço GerModulosUAU. Verifique os dados informados. Se o usuário estiver em um domínio será necessário digitar seus nomes de domínio e de usuário no formato domínio\usuário."
                Else
                    ' Success is set only when both sc calls passed the failure-word check.
                    resultado.Sucesso = True
                End If
            End If

            bar.Text = "Gravando a configuração de permissão para o Pool de Aplicativo."

            caminhoInstalacao = Split(caminhoInstalador, "bin")

            ' Both services are restarted whatever the result, while still impersonating, so a
            ' changed log-on account is picked up.
            servico.ReiniciarServico(UAUWEBSER)
            servico.ReiniciarServico(SERVICOGERMODULOS)

            'Finalizando a impersonificação do usuário comum
            sistema.FinalizarImpersonate(context, tokenHandle)

            ' The outcome message is shown after impersonation has ended.
            If resultado.Sucesso Then
                MsgBox("Configuração de permissão para o serviço UAUWeb e GermodulosUAU gravado com sucesso!", MsgBoxStyle.Information, "Configurador UAUWeb")
            Else
                MsgBox(resultado.Mensagem, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
            End If

        Catch ex As System.Exception
            ' Impersonation is also ended on failure, so the process does not keep running as the
            ' impersonated user after an exception.
            sistema.FinalizarImpersonate(context, tokenHandle)
            MsgBox("Ocorreu um erro ao gravar a configuração para o serviço UAUWeb e GerModulosUAU: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

    End Sub

    ''' <summary>
    ''' Runs sc.exe with no window and returns its standard output. Redirection requires
    ''' UseShellExecute False. Reading the output to the end before WaitForExit keeps the child from
    ''' blocking on a full output pipe while this process waits for it to exit.
    ''' </summary>
    Private Function ExecutarSc(argumentos As String) As String

        Dim infoProcesso As New ProcessStartInfo("sc.exe", argumentos)
        infoProcesso.UseShellExecute = False
        infoProcesso.RedirectStandardOutput = True
        infoProcesso.CreateNoWindow = True

        Using processo As Process = Process.Start(infoProcesso)
            Dim saida As String = processo.StandardOutput.ReadToEnd()
            processo.WaitForExit()
            Return saida
        End Using

    End Function

    ''' <summary>
    ''' Fills the connection fields from appSettings; its error text is the same as the update-mode
    ''' loader's.
    ''' </summary>
    Private Sub CarregarDadosConexao()

        Try

            bar.Text = "Carregando os dados de conexão do web.config."
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")
            Dim caminhoInstalador As String = Path.GetDirectoryName(pathDirBin(0)).TrimEnd("\")
            Dim webConfig As New FileInfo(caminhoInstalador & "\" & "Web.config")

            Dim vdm As New VirtualDirectoryMapping(webConfig.DirectoryName, True, webConfig.Name)
            Dim wcfm As New WebConfigurationFileMap()

            wcfm.VirtualDirectories.Add("/", vdm)

            Dim config As System.Configuration.Configuration = Nothing
            config = WebConfigurationManager.OpenMappedWebConfiguration(wcfm, "/")

            Dim configFile As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(config.FilePath)
            ' Clears the read-only attribute on load as well, even though this routine only reads.
            If configFile.IsReadOnly Then
                configFile.IsReadOnly = False
            End If

            ' caminhoDirVirtual gets the API folder only when UauBDPath exists, so a Web.config
            ' without that key leaves both fields empty and the save button skips the connection
            ' step.
            If config.AppSettings.Settings("UauBDPath") IsNot Nothing Then
                caminhoUauBD.Text = config.AppSettings.Settings("UauBDPath").Value
                caminhoDirVirtual.Text = caminhoInstalador
            End If

            If config.AppSettings.Settings("CaminhoPastaLogotipos") IsNot Nothing Then
                caminhoLogoEmpresa.Text = config.AppSettings.Settings("CaminhoPastaLogotipos").Value
            End If

        Catch ex As System.Exception
            MsgBox("Ocorreu um erro ao carregar o tipo de atualização: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

    End Sub

    ''' <summary>
    ''' Reads UauBDPath from the Web.config in the API folder and returns the file version of
    ''' Modulos\UauAPI.uau beneath it. Example: UauBDPath "D:\UAU\" is trimmed to "D:\UAU", giving
    ''' "D:\UAU\Modulos\UauAPI.uau". Any exception yields an empty string, which the labels show as
    ''' not available.
    ''' </summary>
    Private Function ObterVersaoAtualizadorUauWeb() As String

        Try
            Dim versao As String = String.Empty
            Dim uauBdCaminho As String = String.Empty
            Dim manipulacaoArquivo As New Dradevio.Utils.ManipulacaoArquivos()
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")

            uauBdCaminho = manipulacaoArquivo.LerChaveAppSettingWebConfig(pathDirBin(0).TrimEnd("\"), "UauBDPath").TrimEnd("\")
            versao = manipulacaoArquivo.ObterVersaoArquivo(uauBdCaminho & "\Modulos\" & UAUWEBATUALIZADORUAU)

            Return versao

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Returns the file version of &lt;API folder&gt;\bin\UAUApi.dll. Exceptions are rethrown here,
    ''' so PreencherLabelsVersaoInstaladaAtualizador reports them in its own message box.
    ''' </summary>
    Private Function ObterVersaoUauWebInstalada() As String

        Try
            Dim manipulacaoArquivo As New Dradevio.Utils.ManipulacaoArquivos()
            Dim uauBdCaminho As String = String.Empty
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")
            Dim caminhoArquivo As String = Path.Combine(pathDirBin(0).TrimEnd("\") & "\bin\UAUApi.dll")

            uauBdCaminho = manipulacaoArquivo.ObterVersaoArquivo(caminhoArquivo)

            Return uauBdCaminho

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Starts as success and fails when the folder containing caminho is missing or when the folder
    ''' exists but the file does not; the folder is checked first so the message says which one was
    ''' not found.
    ''' </summary>
    Private Function VerificarArquivosInstalacao(caminho As String) As Talledex.UAU.Comp.ResultadoExecucao

        Try
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim instalador As String = Path.GetDirectoryName(caminho).TrimEnd("\")
            resultado.Sucesso = True

            If Directory.Exists(instalador) Then
                If Not File.Exists(caminho) Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Não foi encontrado o arquivo " & caminho.Split("\").Last & " no diretorio " & caminho
                    Return resultado
                End If
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "Não foi encontrado o diretório " & caminho
                Return resultado
            End If

            Return resultado

        Catch ex As Exception
            MsgBox("Ocorreu um erro ao verificar os arquivos de instalação: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

    End Function

    ''' <summary>
    ''' Shows both versions and enables the update button only when the updater version is higher
    ''' than the installed one.
    ''' </summary>
    Private Sub PreencherLabelsVersaoInstaladaAtualizador()

        Try

            bar.Text = "Buscando a versão da API."
            Dim uauBDAPI As String = ObterVersaoUauWebInstalada()

            ' With no installed version the updater version is not read at all, and the update
            ' button keeps its current state.
            If uauBDAPI = String.Empty Then
                versaoInstalada.Text = "Não disponível"
                versaoInstalada.ForeColor = Color.Red
            Else
                versaoInstalada.Text = uauBDAPI

                Dim atualizadorUAU As String = ObterVersaoAtualizadorUauWeb()

                If atualizadorUAU = String.Empty Then
                    versaoAtualizador.Text = "Não disponível"
                    versaoAtualizador.ForeColor = Color.Red
                Else
                    versaoAtualizador.Text = atualizadorUAU
                End If

                ' In this branch uauBDAPI is never empty, so only a missing updater version gets
                ' here; it turns both labels red and disables updating.
                If atualizadorUAU = String.Empty Or uauBDAPI = String.Empty Then
                    versaoAtualizador.ForeColor = Color.Red
                    versaoInstalada.ForeColor = Color.Red
                    atualizarUauWeb.Enabled = False
                    Exit Sub
                End If

                ' Versions are compared part by part as Version values, for example "2.5.1" is
                ' lower than "2.6.0". A string that is not a valid version throws, and the Catch
                ' below reports it.
                If New Version(atualizadorUAU) > New Version(uauBDAPI) Then
                    versaoInstalada.ForeColor = Color.Red
                    versaoAtualizador.ForeColor = Color.Green
                    atualizarUauWeb.Enabled = True
                ElseIf New Version(atualizadorUAU) = New Version(uauBDAPI) Then
                    versaoAtualizador.ForeColor = Color.Green
                    versaoInstalada.ForeColor = Color.Green
                    atualizarUauWeb.Enabled = False
                Else 'menor
                    versaoAtualizador.ForeColor = Color.Red
                    versaoInstalada.ForeColor = Color.Green
                    atualizarUauWeb.Enabled = False
                End If
            End If

        Catch ex As Exception
            MsgBox("Ocorreu um erro ao buscar a versão da API: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try


    End Sub

    ''' <summary>
    ''' Selects the update-mode radio button from the AtualizacaoUauWebWs setting, creating the
    ''' setting when missing.
    ''' </summary>
    Private Sub CarregarTipoAtualizacaoUauWeb()

        Try

            bar.Text = "Carregando o tipo de atualização."
            Dim pathDirBin() As String = Split(Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location).TrimEnd("\"), "bin")
            Dim caminhoInstalador As String = Path.GetDirectoryName(pathDirBin(0)).TrimEnd("\")
            Dim webConfig As New FileInfo(caminhoInstalador & "\" & "Web.config")

            Dim vdm As New VirtualDirectoryMapping(webConfig.DirectoryName, True, webConfig.Name)
            Dim wcfm As New WebConfigurationFileMap()

            wcfm.VirtualDirectories.Add("/", vdm)

            Dim config As System.Configuration.Configuration = Nothing
            config = WebConfigurationManager.OpenMappedWebConfiguration(wcfm, "/")

            Dim configFile As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(config.FilePath)
            If configFile.IsReadOnly Then
                configFile.IsReadOnly = False
            End If

            ' The value is compared case-insensitively with the Automatica radio's control Name,
            ' the same Name gravarAtualizacao_Click stores; any other value selects Manual.
            If Not config.AppSettings.Settings("AtualizacaoUauWebWs") Is Nothing Then
                If config.AppSettings.Settings("AtualizacaoUauWebWs").Value.ToUpper = Automatica.Name.ToUpper Then
                    Automatica.Checked = True
                Else
                    Manual.Checked = True
                End If
            Else
                ' A missing key is added as "Manual" and saved at once, so after a successful load
                ' the key exists for later reads.
                config.AppSettings.Settings.Add("AtualizacaoUauWebWs", "Manual")
                config.Save(ConfigurationSaveMode.Modified)
                Manual.Checked = True
            End If

        Catch ex As System.Exception
            MsgBox("Ocorreu um erro ao carregar o tipo de atualização: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")

        End Try

    End Sub

    Private Sub atualizarUauWeb_Click(sender As Object, e As EventArgs) Handles atualizarUauWeb.Click

        Try

            Dim lstResultadoExec As New List(Of Talledex.UAU.Comp.ResultadoExecucao)
            Me.Cursor = Cursors.WaitCursor
            bar.Text = "Iniciando a atualização manual do UAUWeb Services."
            ' Each result in the returned list produces its own message box, in list order.
            lstResultadoExec = AtualizadorUauWeb.ExecutarAtualizacaoUauWeb()

            For Each resultado As Talledex.UAU.Comp.ResultadoExecucao In lstResultadoExec
                If resultado.Sucesso = True Then
                    MsgBox(resultado.Mensagem, MsgBoxStyle.Information, "Configurador UAUWeb")
                Else
                    ' A failed result with no message gets a generic text pointing to the Windows
                    ' event logs.
                    If resultado.Mensagem = String.Empty Then
                        MsgBox("Ocorreu um erro ao atualizar a API. Verifique os logs através do Visualizador de Eventos do Windows para mais detalhes do erro.", MsgBoxStyle.Exclamation, "Configurador UAUWeb")
                    Else
                        MsgBox(resultado.Mensagem, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
                    End If
                End If
            Next
            ' Reloads the version labels so the button state and colours match the version now
            ' installed.
            PreencherLabelsVersaoInstaladaAtualizador()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bar.Text = "Pronto."
            MsgBox("Ocorreu um erro ao iniciar a atualização manual do UAUWeb Services: " & ex.Message, MsgBoxStyle.Exclamation, "Configurador UAUWeb")
        End Try

        Me.Cursor = Cursors.Default
        bar.Text = "Pronto."

    End Sub

    ''' <summary>
    ''' Looks up the application pool serving caminhoFisico and passes its name to
    ''' SetAppPoolLocalSystem; any exception becomes Sucesso False with the exception text in
    ''' Mensagem instead of propagating.
    ''' </summary>
    Private Function LocalSystemPoolAplicativo(caminhoFisico As String) As Talledex.UAU.Comp.ResultadoExecucao

        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Try

            Dim poolApp As String = String.Empty
            Dim iis As New Dradevio.Utils.IIS

            poolApp = iis.RetornarPoolAppPorDiretorioFisico(caminhoFisico)
            iis.SetAppPoolLocalSystem(poolApp)

            resultado.Sucesso = True
            Return resultado

        Catch ex As System.Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Ocorreu um erro ao setar LocalSystem para o Pool de Aplicativo: " & ex.Message
            Return resultado
        End Try

    End Function

End Class
