' Brings a setup program up to date and runs it. Executar checks that the command is SETUPSP,
' takes the source and destination folders from PO= and P=, copies a newer setup file across and
' settles which version to install. If that version is not installed yet and may be installed,
' Instalar runs the setup silently, and the process named by ID= is started again afterwards.
' Parameters are read on demand from arrayParametros, which the constructor fills. Problems go to
' the event log and OnExecutarAcao rather than being thrown, and Executar returns True on every
' path.
Imports System
Imports System.Diagnostics
Imports System.IO

Public Class CmdExecutaSetupUAU
    Inherits CmdExecutor

    ''' <summary>
    ''' Source folder, set only when PO= is present; otherwise it stays Nothing, which
    ''' Directory.Exists treats as missing.
    ''' </summary>
    Dim _origemArquivo As String
    ''' <summary>
    ''' Destination folder from P=, with the same rule when P= is absent.
    ''' </summary>
    Dim _destinoArquivo As String

    ''' <summary>
    ''' Setup file name: the first value BuscaListaParametro finds for A, or an empty string when it
    ''' finds none. The other parameter properties follow the same pattern with their own keys.
    ''' </summary>
    Public ReadOnly Property nomeArquivo() As String
        Get
            Dim lista As String()
            lista = BuscaListaParametro(arrayParametros, "A", True)

            If Not lista Is Nothing AndAlso lista.Length > 0 Then
                Return lista(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Private Property origemArquivo() As String
        Get
            Return _origemArquivo
        End Get
        Set(ByVal value As String)
            _origemArquivo = value
        End Set
    End Property

    Private Property destinoArquivo() As String
        Get
            Return _destinoArquivo
        End Get
        Set(ByVal value As String)
            _destinoArquivo = value
        End Set
    End Property

    ''' <summary>
    ''' Parametros split on '/', filled in the constructor so the properties can be read before
    ''' Executar runs.
    ''' </summary>
    Private arrayParametros As String()

    ''' <summary>
    ''' Expected framework version from RF=; when it is empty, the framework report at the end of
    ''' Executar is skipped.
    ''' </summary>
    Public ReadOnly Property versaoFrameWork() As String
        Get
            Dim lista As String()
            lista = BuscaListaParametro(arrayParametros, "RF=", True)

            If Not lista Is Nothing AndAlso lista.Length > 0 Then
                Return lista(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Program name from N, passed with the chosen version to the installed-program checks.
    ''' </summary>
    Public ReadOnly Property SETUPUAU() As String
        Get
            Dim lista As String()
            lista = BuscaListaParametro(arrayParametros, "N", True)

            If Not lista Is Nothing AndAlso lista.Length > 0 Then
                Return lista(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    ''' <summary>
    ''' Version from V; Executar starts from it and replaces it with a setup file's own version
    ''' whenever one is read.
    ''' </summary>
    Public ReadOnly Property SETUPUAUVersao() As String
        Get
            Dim lista As String()
            lista = BuscaListaParametro(arrayParametros, "V", True)

            If Not lista Is Nothing AndAlso lista.Length > 0 Then
                Return lista(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Sub New(ByVal params As String)
        MyBase.New(params)
        arrayParametros = Parametros.Split("/"c)
    End Sub

    Public Overrides Function Executar() As Boolean
        Try
            Dim uitls As New Utils
            Dim arrParams As String()
            ' arrParams holds the same segments as arrayParametros and is used only for the ID=
            ' lookups.
            arrParams = Parametros.Split("/"c)
            OnExecutarAcao("Analisando se o setup UAU do computador é compatível...")

            arrayParametros = Parametros.Split("/"c)

            ' Index 1 because element 0 is the text before the first slash: "/SETUPSP /P=C:\x"
            ' splits into "", "SETUPSP " and "P=C:\x", and Trim drops the space. A string with no
            ' slash has no element 1, which throws and lands in the handler at the end.
            If Not String.Equals(arrayParametros(1).Trim.ToUpper(), "SETUPSP") Then
                GerModulos.RegistrarEventLog("Chamada do instalador do SETUP de forma inválida :  " & arrayParametros(1).Trim())
                Throw New Exception("Comando na lista de parâmetros não compatível com essa classe.")
            End If

            ' A failing path lookup throws out of this Try, so the run stops before any folder
            ' check.
            If BuscaParametro(arrayParametros, "P=", True) <> "" Then
                destinoArquivo = ObterCaminhoDestino(arrayParametros)
            End If

            If BuscaParametro(arrayParametros, "PO=", True) <> "" Then
                origemArquivo = ObterCaminhoOrigem(arrayParametros)
            End If
            ' Both folders must exist; otherwise nothing is copied or installed and the permission
            ' checks in the Else branch run.
            If Directory.Exists(destinoArquivo) AndAlso Directory.Exists(origemArquivo) Then
                Dim versao As String = SETUPUAUVersao
                ' Worked case: with V=1.0 and a newer file in source, versao becomes the source
                ' file's version and the file is copied; the destination check below then
                ' overwrites versao with the destination file's version, so the V value survives
                ' only when destination has no such file.
                If Utils.ExisteNovaVersaoArquivo(origemArquivo, destinoArquivo, nomeArquivo) Then 'o arquivo é maior ou igual
                    Try
                        versao = Utils.BuscarVersaoArquivo(origemArquivo, nomeArquivo)
                        Dim archive As CmdCopiarArquivos = New CmdCopiarArquivos("COPIARQ")
                        archive.CopiaForcadaArquivos(origemArquivo, nomeArquivo, destinoArquivo, False)
                    Catch ex As Exception
                        ' A failed copy is only logged, so the checks below still run against
                        ' whatever file destination already holds.
                        Utils.ValidarErrosLog(ex, "Não foi possível copiar o arquivo do SETUP")
                    End Try
                End If
                If Utils.ExisteArquivo(destinoArquivo, nomeArquivo) Then
                    versao = Utils.BuscarVersaoArquivo(destinoArquivo, nomeArquivo)
                End If
                ' Installation goes ahead only when a file with that exact version is in the
                ' destination folder.
                If Utils.ExisteArquivo(destinoArquivo, nomeArquivo, versao) Then 'verifica se existe o arquivo na pasta local
                    ' When ExisteProgramaInstalado is true nothing happens; only otherwise is
                    ' PodeInstalarEssaVersao asked.
                    If RegistroUnistallW3264.Get.ExisteProgramaInstalado(Me.SETUPUAU, versao) Then
                    ElseIf RegistroUnistallW3264.Get.PodeInstalarEssaVersao(Me.SETUPUAU, versao) Then
                        Dim idProcesso As String = BuscaParametro(arrParams, "ID=", True)
                        Dim dadosProcessoSys As New DadosProcessoSys(idProcesso, destinoArquivo, True) 'carrega os dados do processo para depois iniciá-lo no final.
                        Instalar(destinoArquivo, nomeArquivo)
                        ' ProcessoFechado is read after Instalar returned; the process is
                        ' restarted only when all three checks pass, even if Instalar reported a
                        ' failure.
                        If dadosProcessoSys.ProcessoValido AndAlso dadosProcessoSys.ProcessoFechado AndAlso GetDotNetVersion.VersaoFrameWorkValida(versaoFrameWork) Then
                            dadosProcessoSys.IniciarProcesso()
                        End If
                    End If

                Else
                    OnExecutarAcao("Instalação do Setup - não existe o arquivo de instalação do setup na máquina local...")
                End If
            Else
                ' Reached when either folder is missing, which includes an absent P= or PO=. Write
                ' permission is tested on both so the log separates a permission problem from a
                ' wrong path.
                Dim temProblemasDePermissao As Boolean = False

                If Not Utils.TestaPermissaoEscritaNaPasta(origemArquivo) Then
                    GerModulos.RegistrarEventLog("Usuário do serviço não tem permissão no caminho: " & origemArquivo)
                    OnExecutarAcao("O usuário que está configurado para executar o serviço GerModulos do UAU não tem permissão na pasta de origem: " & origemArquivo)
                    temProblemasDePermissao = True
                End If
                If Not Utils.TestaPermissaoEscritaNaPasta(destinoArquivo) Then
                    GerModulos.RegistrarEventLog("Usuário do serviço não tem permissão no caminho: " & destinoArquivo)
                    OnExecutarAcao("O usuário que está configurado para executar o serviço GerModulos do UAU não tem permissão na pasta de destino: " & destinoArquivo)
                    temProblemasDePermissao = True
                End If

                If Not temProblemasDePermissao Then
                    GerModulos.RegistrarEventLog("Os testes de permissão foram realizados com sucesso e não foi identificado nenhum problema a pasta não deve existir: " & destinoArquivo & " | " & origemArquivo)
                    OnExecutarAcao("O caminho informado não existe ou está errado: " & destinoArquivo & " | " & origemArquivo)
                End If
            End If


            ' Runs after the install branch on every path, also when the folders were missing, and
            ' only when RF= was given.
            If Not String.IsNullOrEmpty(versaoFrameWork) AndAlso Not GetDotNetVersion.VersaoFrameWorkValida(versaoFrameWork) Then
                GerModulos.RegistrarEventLog("FrameWork não detectado: Encontrado = " & GetDotNetVersion.GetVersaoFrameWorkValida() & " | Esperado = " & versaoFrameWork)
                OnExecutarAcao("Não foi localizado o FrameWork na máquina local. Esperado = Framework.NET versão " & versaoFrameWork)
                Dim idProcesso As String = BuscaParametro(arrParams, "ID=", True)
                Dim dadosProcessoSys As New DadosProcessoSys(idProcesso, destinoArquivo, True)
            End If
        Catch ex As Exception
            Utils.ValidarErrosLog(ex, "Executar - SETUP UAU")
            OnExecutarAcao("Erro na Instalação do SETUP - UAU. " & vbNewLine & ex.Message)
        End Try
        ' Every failure above is caught and reported, so the caller always receives True.
        Return True

    End Function

    ''' <summary>
    ''' Runs the setup file from strCaminho and waits for it to end; failures are logged and
    ''' reported through OnErroAtualizandoArquivo but not rethrown, so Executar carries on
    ''' afterwards.
    ''' </summary>
    Private Sub Instalar(strCaminho As String, strNomeArq As String)

        Try
            OnExecutarAcao("Instalando o Setup UAU, esse processo vai demorar vários minutos, aguarde o fim da instalação...")

            Dim UAUSetupProcess As New Process
            Dim UAUSetupStartInfo = New ProcessStartInfo(strCaminho & "\" & strNomeArq)
            UAUSetupStartInfo.Arguments = " /silent /v""/qb"""
            UAUSetupStartInfo.UseShellExecute = False
            UAUSetupStartInfo.RedirectStandardOutput = True
            UAUSetupStartInfo.WorkingDirectory = strCaminho.Trim("\"c)
            UAUSetupStartInfo.WindowStyle = ProcessWindowStyle.Maximized

            UAUSetupProcess.StartInfo = UAUSetupStartInfo
            UAUSetupProcess.Start()
            UAUSetupProcess.WaitForExit()
            Dim codigoSaida As Integer = UAUSetupProcess.ExitCode
            UAUSetupProcess.Close()

            ' 1641 and 3010 are Windows Installer's success codes when a restart was started or is needed.
            If codigoSaida <> 0 AndAlso codigoSaida <> 1641 AndAlso codigoSaida <> 3010 Then
                ' Thrown inside the Try, so it is caught below and reported; it never leaves
                ' Instalar.
                Throw New Exception("O instalador do Setup UAU terminou com o código " & codigoSaida.ToString())
            End If

            OnExecutarAcao("Setup UAU : Finalizado com sucesso!")
        Catch ex As Exception
            Utils.ValidarErrosLog(ex, "Instalar - SETUP UAU")
            OnErroAtualizandoArquivo("Falha ao tentar instalar o SETUP UAU " & ex.Message)
        End Try
    End Sub

#Region " Private methods "

    ''' <summary>
    ''' Asks CmdCopiarArquivos to pull the source path out of the segments. On failure it reports
    ''' through both events and throws again, which ends the run in Executar's handler.
    ''' </summary>
    Private Function ObterCaminhoOrigem(ByVal listaParametros As String()) As String
        Try
            Dim copyArchive As New CmdCopiarArquivos("COPIARQ")
            Return copyArchive.ExtrairCaminhoOrigem(listaParametros)
        Catch ex As Exception
            OnExecutarAcao("Erro ao obter o caminho de origem do arquivo Setup - UAU. " & vbNewLine & ex.Message)
            OnErroAtualizandoArquivo("Erro ao obter o caminho de origem do arquivo Setup - UAU." & vbNewLine)
            Throw New Exception("Não foi possível obter o caminho de origem do arquivo Setup - UAU." & vbNewLine & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Same as ObterCaminhoOrigem, for the destination path.
    ''' </summary>
    Private Function ObterCaminhoDestino(ByVal listaParametros As String()) As String
        Try
            Dim copyArchive As New CmdCopiarArquivos("COPIARQ")
            Return copyArchive.ExtrairCaminhoDestino(listaParametros)
        Catch ex As Exception
            OnExecutarAcao("Erro ao obter o caminho de destino do arquivo Setup - UAU." & vbNewLine & ex.Message)
            OnErroAtualizandoArquivo("Erro ao obter o caminho de destino do arquivo Setup - UAU." & vbNewLine)
            Throw New Exception("Não foi possível obter o caminho de destino do arquivo Setup - UAU." & vbNewLine & ex.Message)
        End Try
    End Function

#End Region

End Class
