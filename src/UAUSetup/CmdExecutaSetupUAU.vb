' Decides whether a setup package must be installed and, if so, starts the install through a WCF
' client. The constructor splits the parameters on "/", and the properties read switches A, RF=, N
' and V from that array on every access. Executar acts only when the first switch is SETUPSP. It
' then resolves the P= and PO= paths through CmdCopiarArquivos and copies the setup file when the
' source copy is newer. Next it checks three candidate versions against the registry and the
' required framework, and starts ExecutarInstalacaoAsync if any check fails. Client notifications
' are relayed through RecebeNotificao and RecebeNotificao2.
Imports System.IO
Imports System.Threading

Public Class CmdExecutaSetupUAU
Inherits CmdExecutor
    ''' <summary>
    ''' Filled once in the constructor; every property below searches it again on each read.
    ''' </summary>
    Private arrayParametros As String()
    ''' <summary>
    ''' First value under "A", or empty when there is none; used as the setup file name in both the
    ''' source and destination folders.
    ''' </summary>
    Public ReadOnly Property nomeArquivo() As String
        Get
            Dim tmp() As String = BuscaListaParametro(Me.arrayParametros, "A", True)
            If (tmp IsNot Nothing) AndAlso (tmp.Length > 0) Then
                Return tmp(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' Set only when the matching switch is present; otherwise it stays Nothing, Directory.Exists
    ''' returns False and Executar goes straight to installing.
    ''' </summary>
    Private Property origemArquivo() As String
    Private Property destinoArquivo() As String
    ''' <summary>
    ''' First value under "RF=", checked by GetDotNetVersion.VersaoFrameWorkValida.
    ''' </summary>
    Public ReadOnly Property versaoFrameWork() As String
        Get
            Dim tmp() As String = BuscaListaParametro(Me.arrayParametros, "RF=", True)
            If (tmp IsNot Nothing) AndAlso (tmp.Length > 0) Then
                Return tmp(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' First value under "N": the program name passed to every registry check.
    ''' </summary>
    Public ReadOnly Property SETUPUAU() As String
        Get
            Dim tmp() As String = BuscaListaParametro(Me.arrayParametros, "N", True)
            If (tmp IsNot Nothing) AndAlso (tmp.Length > 0) Then
                Return tmp(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' First value under "V": the requested version, one of the three versions checked in Executar.
    ''' </summary>
    Public ReadOnly Property SETUPUAUVersao() As String
        Get
            Dim tmp() As String = BuscaListaParametro(Me.arrayParametros, "V", True)
            If (tmp IsNot Nothing) AndAlso (tmp.Length > 0) Then
                Return tmp(0)
            Else
                Return String.Empty
            End If
        End Get
    End Property

    Public Sub New(ByVal [params] As String)
        MyBase.New([params])
        ' Splits the base class's Parametros after MyBase.New has run.
        Me.arrayParametros = [Parametros].Split("/"c)
    End Sub

    ''' <summary>
    ''' Returns True when the run is not SETUPSP or the check completes, whether or not an install
    ''' started; returns False only after an exception, which is reported and followed by a
    ''' two-second pause.
    ''' </summary>
    Public Overrides Function Executar() As Boolean
        Dim _Utils As New Utils

        OnExecutarAcao("Verificando se existe nova versão de SETUP para ser instalada...")
        Try
            ' For "/SETUPSP/..." the array is {"", "SETUPSP", ...}; Trim and ToUpper make the
            ' match case-insensitive, and an array shorter than two elements throws into the
            ' handler below.
            If Me.arrayParametros(1).Trim.ToUpper <> "SETUPSP" Then
                Return True
            End If

            ' Each path is resolved only when its switch exists; the Obter functions throw on
            ' failure, which ends in the outer Catch.
            If BuscaParametro(Me.arrayParametros, "P=", True) <> "" Then
                destinoArquivo = ObterCaminhoDestino(arrayParametros)
            End If

            If BuscaParametro(Me.arrayParametros, "PO=", True) <> "" Then
                origemArquivo = ObterCaminhoOrigem(arrayParametros)
            End If

            Dim atualizaSetup As Boolean = False
            'Verificar se o arquivo no caminho de origem é maior do que o arquivo de destino.
            If Directory.Exists(destinoArquivo) AndAlso Directory.Exists(origemArquivo) Then 'Se o diretório de destino e origem existir, então verificar se tem uma nova versão deste arquivo.
                ' Starts as the V version and becomes the source file's version only when a newer
                ' file is found.
                Dim versaDesejadaOrigem = SETUPUAUVersao
                If Utils.ExisteNovaVersaoArquivo(origemArquivo, destinoArquivo, nomeArquivo) Then
                    Try
                        'Copia o executavel e substitui a pasta SetupSP.
                        OnExecutarAcao("Copiando o arquivo do Setup " + nomeArquivo)
                        ' Read before the copy, so it reflects the source file even if the copy
                        ' then fails.
                        versaDesejadaOrigem = Utils.BuscarVersaoArquivo(origemArquivo, nomeArquivo)
                        Dim cmd As New CmdCopiarArquivos("COPIARQ")
                        cmd.CopiaForcadaArquivos(origemArquivo, nomeArquivo, destinoArquivo, False)
                        OnExecutarAcao("Arquivo do SETUP " + nomeArquivo + " copiado com sucesso.")
                    Catch exC As Exception
                        ' A failed copy is logged and reported but does not stop the run; the
                        ' checks below use whatever file is in the destination.
                        Utils.ValidarErrosLog(exC, "Não foi possível copiar o arquivo do SETUP")
                        OnExecutarAcao("Não foi possivel copiar o arquivo do SETUP do UAU será feito uma nova tentativa.")
                    End Try
                End If

                'Verifica se já foi instalado a versão que está tentando ser instalada do arquivo SETUP do UAU
                Dim versaoDesejada = SETUPUAUVersao
                ' The third candidate is the destination file's version when that file exists,
                ' otherwise V.
                If (Utils.ExisteArquivo(destinoArquivo, nomeArquivo)) Then
                    versaoDesejada = Utils.BuscarVersaoArquivo(destinoArquivo, nomeArquivo)
                End If

                'Validar se o programa já foi instalado.
                If (RegistroUnistallW3264.Get.ExisteProgramaInstalado(SETUPUAU, versaDesejadaOrigem) OrElse (Not RegistroUnistallW3264.Get.PodeInstalarEssaVersao(SETUPUAU, versaDesejadaOrigem))) AndAlso (RegistroUnistallW3264.Get.ExisteProgramaInstalado(SETUPUAU, SETUPUAUVersao) OrElse (Not RegistroUnistallW3264.Get.PodeInstalarEssaVersao(SETUPUAU, SETUPUAUVersao))) AndAlso (RegistroUnistallW3264.Get.ExisteProgramaInstalado(SETUPUAU, versaoDesejada) OrElse (Not RegistroUnistallW3264.Get.PodeInstalarEssaVersao(SETUPUAU, versaoDesejada))) AndAlso (GetDotNetVersion.VersaoFrameWorkValida(versaoFrameWork)) Then
                    atualizaSetup = False
                Else
                    atualizaSetup = True
                End If
            Else
                ' A missing source or destination folder always leads to an install attempt.
                atualizaSetup = True
            End If

            If atualizaSetup = True Then

                Dim servico As New WcfExecutaSetupDRADEVIOClient(Parametros)

                ' Both handlers are attached before ExecutarInstalacaoAsync, so install
                ' notifications reach this command's events.
                AddHandler servico.AcaoExecutada2, AddressOf RecebeNotificao2
                AddHandler servico.AcaoExecutada, AddressOf RecebeNotificao
                servico.CriarCanal()
                servico.ExecutarInstalacaoAsync()

            End If
            ' True here means the check finished; it does not report the result of the install.
            Return True
        Catch ex As Exception
            OnExecutarAcao("ERRO - CmdExecutaSetupUAU - Executar - " + ex.Message.ToString())
            System.Threading.Thread.Sleep(2000)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Delegates to a new CmdCopiarArquivos("COPIARQ"); on failure it raises both notification
    ''' events, then throws a new exception carrying the original message.
    ''' </summary>
    Private Function ObterCaminhoOrigem(ByVal parametros As String()) As String
        Try
            Dim copiarArquivo As New CmdCopiarArquivos("COPIARQ")
            Dim caminhoOrigem = copiarArquivo.ExtrairCaminhoOrigem(parametros)
            Return caminhoOrigem
        Catch ex As Exception
            OnExecutarAcao("Erro ao obter o caminho de origem do arquivo Setup - UAU. " + vbCrLf + ex.Message)
            OnErroAtualizandoArquivo("Erro ao obter o caminho de origem do arquivo Setup - UAU." + vbCrLf)
            Throw New Exception("Não foi possível obter o caminho de origem do arquivo Setup - UAU." + vbCrLf + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Mirrors ObterCaminhoOrigem for the destination path.
    ''' </summary>
    Private Function ObterCaminhoDestino(ByVal parametros As String()) As String
        Try
            Dim copiarArquivo As New CmdCopiarArquivos("COPIARQ")
            Dim caminhoDestino = copiarArquivo.ExtrairCaminhoDestino(parametros)
            Return caminhoDestino
        Catch ex As Exception
            OnExecutarAcao("Erro ao obter o caminho de destino do arquivo Setup - UAU." + vbCrLf + ex.Message)
            OnErroAtualizandoArquivo("Erro ao obter o caminho de destino do arquivo Setup - UAU." + vbCrLf)
            Throw New Exception("Não foi possível obter o caminho de destino do arquivo Setup - UAU." + vbCrLf + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Plain-text notifications from the client are forwarded unchanged.
    ''' </summary>
    Private Sub RecebeNotificao(ByVal Acao As String)
        OnExecutarAcao(Acao)
    End Sub
    Private Sub RecebeNotificao2(ByVal Acao As AcaoDetalhes)
        ' Executed actions and errors are routed to their matching events; other types are
        ' ignored.
        Select Case Acao.Tipo
            Case TipoAcaoNoficada.AcaoExecutada
                OnExecutarAcao(Acao.Descricao)
            Case TipoAcaoNoficada.ErroOcorrido
                OnErroAtualizandoArquivo(Acao.Descricao)
        End Select
    End Sub

End Class
