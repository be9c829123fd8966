' Registers the COM components named on a command line, either in this process or by handing the
' job to a service client. Executar gets the destination folder and file list from GerModulos and
' may first copy the setup program named by CmdExecutaSetupUAU from a PO= source. It then either
' sends the request through WcfRegCompsClient (with /SVC) or runs RegistrarArquivos followed by
' CmdTypeLibery. RegistrarArquivos clears each component marked LimparRegistro before registering
' any, picks regsvr32, regasm or RegistrationServices per component, and gathers failures into one
' exception. Progress goes out through the inherited OnExecutarAcao, and OnAcaoFinalizada is
' raised however Executar ends.
Imports System
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Diagnostics


Public Class CmdRegistrarComp
    Inherits CmdExecutor

    ''' <summary>
    ''' Set once in the constructor from the parameter text; a True value makes RegistrarArquivos
    ''' use regasm /tlb for every non-VB6 component, and with no /P= it also selects the current
    ''' directory as the file folder.
    ''' </summary>
    Private flagGerarTLB As Boolean
    ''' <summary>
    ''' True when "/P=" appears in the parameters; only read together with FlagTLB to choose where
    ''' the files are looked up.
    ''' </summary>
    Private flagPathInformado As Boolean


    Public Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
        ' Both switches are matched case-insensitively anywhere in the text, so "/REGCOMP /tlb"
        ' gives FlagTLB True and FlagPath False.
        If (PArametros.ToUpper.IndexOf("/TLB") >= 0) Then
            FlagTLB = True
        Else
            FlagTLB = False
        End If

        If (PArametros.ToUpper.IndexOf("/P=") >= 0) Then
            FlagPath = True
        Else
            FlagPath = False
        End If
    End Sub

    Public Property FlagTLB() As Boolean
        Get
            Return flagGerarTLB
        End Get

        Set(ByVal Value As Boolean)
            flagGerarTLB = Value
        End Set
    End Property


    Public Property FlagPath() As Boolean
        Get
            Return flagPathInformado
        End Get

        Set(ByVal Value As Boolean)
            flagPathInformado = Value
        End Set
    End Property

    Public Overrides Function Executar() As Boolean
        Dim retorno As Boolean
        Dim strCaminhoDestinoArquivos As String
        Dim vetAquivos() As ArquivoInfo
        Dim frm As New frmMensagemEventos
        Dim intCo As New InterpretadorComandos
        Dim ger As New GerModulos
        Dim FlagSegundoLogin As Boolean = False

        Try
            Try
                OnExecutarAcao("Extrair caminho dos arquivos para registro...")

                ' With /TLB but no /P= the files are taken from the process's current directory;
                ' in every other combination the folder comes from the parameters.
                If (FlagTLB = True And FlagPath = False) Then
                    strCaminhoDestinoArquivos = System.Environment.CurrentDirectory
                Else
                    strCaminhoDestinoArquivos = GerModulos.ExtrairCaminhoDestinoArquivos(Me.Parametros)
                End If

                ' Parsing problems from either GerModulos call are rethrown below as "Erro ao
                ' interpretar os comandos" with the cause as inner exception, and the Finally
                ' still raises OnAcaoFinalizada.
                vetAquivos = GerModulos.ExtrairInfoArquivos(Me.Parametros)

                If Me.Parametros.IndexOf("SegundoLogin") > 0 Then FlagSegundoLogin = True

            Catch ex As Exception
                ' Any parsing failure becomes this one generic message, with the cause as its inner
                ' exception.
                Throw New Exception("Erro ao interpretar os comandos", ex)

            End Try

            OnExecutarAcao("Buscando Informações dos arquivos...")

            ' Fills in details for each ArquivoInfo from the files in the folder;
            ' RegistrarArquivos later relies on fields such as Tipo, LimparRegistro and
            ' RegistrarTLB.
            GerModulos.BuscarInformacoesARquivos(strCaminhoDestinoArquivos, vetAquivos)

            Dim CmdSt As New CmdExecutaSetupUAU(Me.Parametros)
            Dim CmdCopia As New CmdCopiarArquivos("")

            Dim Util As New Utils


            '** Valida existencia do sistema 
            '** Se estiver em rede ou se estiver na máquina

            Dim pars() As String = Me.Parametros.Split("/")
            ' Stays empty unless BuscaParametro finds a P= entry, so the file checks below then
            ' combine an empty folder with the file name.
            Dim destPath As String = ""

            '** Carrega o nome do arquivo do sistema pela intercretação da linha de comando
            If BuscaParametro(pars, "P=", True) <> "" Then
                destPath = CmdCopia.ExtrairCaminhoDestino(pars)
            End If


            ' The setup-file step runs only when a PO= source is given, and it must also pass
            ' three checks in turn: Utils reports a newer version at the source, that version is
            ' not recorded as installed, and the file is not already in destPath.
            If BuscaParametro(pars, "PO=", True) <> "" Then

                Dim ArquivoVersao As String = CmdCopia.ExtrairCaminhoOrigem(pars)

                If Utils.ExisteNovaVersaoArquivo(ArquivoVersao, destPath, CmdSt.nomeArquivo) Then
                    '** verifica se o modulo em questao já está instalado
                    If (RegistroUnistallW3264.Get.ExisteProgramaInstalado(CmdSt.SETUPUAU, Utils.BuscarVersaoArquivo(ArquivoVersao, CmdSt.nomeArquivo)) = False) Then


                        If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(destPath, CmdSt.nomeArquivo)) = False Then

                            ' When the source lacks the file, the step only announces it and
                            ' pauses two seconds; registration goes on afterwards either way.
                            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(ArquivoVersao, CmdSt.nomeArquivo)) = True Then
                                OnExecutarAcao("Setup - " & CmdSt.SETUPUAU & ": Arquivo '" & CmdSt.nomeArquivo & "' encontrado no Servidor!")
                                OnExecutarAcao("Copiando o arquivo " & CmdSt.nomeArquivo)
                                CmdCopia.CopiaForcadaArquivos(ArquivoVersao, CmdSt.nomeArquivo, destPath, False)
                            Else
                                OnExecutarAcao("Setup - " & CmdSt.SETUPUAU & ": O arquivo '" & CmdSt.nomeArquivo & "' não foi encontrado no Servidor!")
                                Threading.Thread.Sleep(2000)
                            End If

                        End If       '** Tem Arquivo Ger Modulos

                    End If
                End If
            End If

            '** FIM Validação Setup SP

            If (Me.Parametros.IndexOf("/SVC") > 0) Then
                ' Service route: nothing is registered in this process, and retorno is never set
                ' on this branch, so Executar returns False even after the request is sent.
                Dim cliSvc As New WcfRegCompsClient(Me.Parametros)
                ' AcaoExecutada2 carries an AcaoDetalhes that RecebeNotificaoRegComp routes by
                ' Tipo, while AcaoExecutada carries plain text that is forwarded unchanged.
                AddHandler cliSvc.AcaoExecutada2, AddressOf RecebeNotificaoRegComp
                AddHandler cliSvc.AcaoExecutada, AddressOf RecebeNotificaoRegComp1
                OnExecutarAcao("Iniciar registro dos arquivos pelo serviço UAUGerModulossvc ...")
                cliSvc.CriarCanal()

                'Envia o comando para ser processado como tarefa no serviço 
                cliSvc.ExecutarRegistroAsync()
            Else
                Try
                    ' Local route: type libraries are handled only after every component has been
                    ' through RegistrarArquivos, and any other exception from it leaves Executar
                    ' with retorno still False.
                    RegistrarArquivos(strCaminhoDestinoArquivos, vetAquivos)
                    Try
                        ' Gets the same parameter text, so its own /TLB check applies; a failure
                        ' here is only reported and its Boolean result is not checked.
                        Dim cmdTypeClib As New CmdTypeLibery(Me.Parametros)
                        AddHandler cmdTypeClib.ExecutarAcao, AddressOf OnExecutarAcao
                        cmdTypeClib.Executar()
                    Catch ex As Exception
                        OnExecutarAcao("Não foi possível registrar os arquivos TLBs ")
                    End Try
                    retorno = True
                Catch ex As UnauthorizedAccessException
                    ' Only an access-denied failure is turned into this permission message; other
                    ' exceptions leave Executar unchanged after the Finally runs.
                    Throw New UnauthorizedAccessException("Não foi possível registrar os componentes, usuário não possui permissão.")
                End Try

            End If


        Finally
            OnAcaoFinalizada()
        End Try

        Return retorno

    End Function

    ''' <summary>
    ''' Forwards the plain-text notifications from the service client to this executor's listeners.
    ''' </summary>
    Private Sub RecebeNotificaoRegComp1(ByVal Acao As String)
        OnExecutarAcao(Acao)
    End Sub

    ''' <summary>
    ''' Tipo 0 is reported as a file error and Tipo 1 as progress; any other Tipo is dropped.
    ''' </summary>
    Private Sub RecebeNotificaoRegComp(ByVal Acao As AcaoDetalhes)
        Select Case Acao.Tipo
            Case 0 : OnErroAtualizandoArquivo(Acao.Descricao)
            Case 1 : OnExecutarAcao(Acao.Descricao)
        End Select
    End Sub

    ''' <summary>
    ''' Two passes over the same list: every component marked LimparRegistro is unregistered first,
    ''' and only then is each one registered. A failing file does not stop the loop; its message is
    ''' appended to MsgErro and everything is thrown as one exception at the end.
    ''' </summary>
    Private Sub RegistrarArquivos(ByVal strcaminho As String, ByVal vetARquivos() As ArquivoInfo)
        Dim registro As New DLLRegister
        Dim strArquivosinvalidos As String = ""
        Dim MsgErro As String = ""


        Try
            ' "/codebase" is matched case-insensitively and affects only the regasm calls, in both
            ' passes.
            Dim withCodeBase As Boolean = IIf(Me.Parametros.ToLower.IndexOf("/codebase") > 0, True, False)
            For Each arq As ArquivoInfo In vetARquivos
                If arq.LimparRegistro Then
                    '** Desregistrar
                    OnExecutarAcao(String.Format("Limpando o componente {0} do registro ", arq.Nome))
                    Try
                        Select Case arq.Tipo
                            Case TipoComponente.VB6
                                ' VB6 components go through regsvr32; every other Tipo is
                                ' unregistered with regasm /u.
                                RegistrarArquivosRegsvr32(strcaminho, arq, True)

                            Case Else
                                RegistrarArquivosComTLB(strcaminho, arq.Nome, True, withCodeBase)

                        End Select

                    Catch ex As Exception
                        MsgErro &= "Erro ao limpar o registro:  " & strcaminho & "\" & arq.Nome & ControlChars.CrLf & ex.Message & ControlChars.CrLf
                    End Try
                End If
            Next

            For Each arq As ArquivoInfo In vetARquivos
                OnExecutarAcao(String.Format("Registrando componente {0} ", arq.Nome))
                Try
                    Select Case arq.Tipo
                        Case TipoComponente.VB6
                            RegistrarArquivosRegsvr32(strcaminho, arq, False)
                        Case Else
                            ' Non-VB6 components get regasm /tlb when the command line has /TLB or
                            ' the file asks for it; otherwise DLLRegister registers the assembly
                            ' in-process with SetCodeBase.
                            If FlagTLB = True OrElse arq.RegistrarTLB = True Then
                                RegistrarArquivosComTLB(strcaminho, arq.Nome, False, withCodeBase)
                            Else
                                registro.RegistrarDll(strcaminho & "\" & arq.Nome)
                            End If
                    End Select
                Catch ex As BadImageFormatException
                    ' A BadImageFormatException means the file could not be loaded as a .NET
                    ' assembly; such files are set aside as " /F" switches, e.g. A.dll and B.dll
                    ' give " /FA.dll /FB.dll".
                    strArquivosinvalidos &= " /F" & arq.Nome

                Catch ex As Exception
                    MsgErro &= "Erro ao registrar:  " & strcaminho & "\" & arq.Nome & ControlChars.CrLf & ex.Message & ControlChars.CrLf

                End Try

            Next

            If strArquivosinvalidos <> "" Then
                Try
                    ' The set-aside files are passed together to CmdRegistrarActiveX, e.g.
                    ' "/REGCOMP /P=<folder> /FA.dll /FB.dll"; its failure is added to MsgErro
                    ' rather than thrown.
                    Dim obj As New CmdRegistrarActiveX("/REGCOMP /P=" & strcaminho & strArquivosinvalidos)
                    AddHandler obj.ExecutarAcao, AddressOf OnExecutarAcao
                    obj.Executar()
                Catch ex As Exception
                    MsgErro &= ex.Message
                End Try
            End If

            ' Thrown only after both passes and the ActiveX batch have run, so one bad component
            ' does not block the rest.
            If MsgErro <> "" Then Throw New Exception(MsgErro)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Runs regasm.exe from the .NET Framework directory and blocks until it exits. The quoted file
    ''' path plus " /u" or " /tlb", and optionally " /codebase", gives for example
    ''' "\"&lt;folder&gt;\A.dll\" /tlb /codebase".
    ''' </summary>
    Private Sub RegistrarArquivosComTLB(ByVal strCaminho As String, ByVal nomeArquivo As String, ByVal Desregistrar As Boolean, ByVal ComCodeBase As Boolean)
        Dim proc As Process = Nothing
        Dim startInfo As ProcessStartInfo
        Dim strArquivoOrigem As String
        Dim strErro As String = ""

        Try
            proc = New Process
            startInfo = New ProcessStartInfo
            strArquivoOrigem = """" & strCaminho & "\" & nomeArquivo & """"

            startInfo.FileName = StartUP.GetNetFrameworkDirectory() & "regasm.exe"

            If Desregistrar Then
                startInfo.Arguments = strArquivoOrigem & " /u" & CStr(IIf(ComCodeBase, " /codebase", ""))
            Else
                startInfo.Arguments = strArquivoOrigem & " /tlb" & CStr(IIf(ComCodeBase, " /codebase", ""))
            End If

            startInfo.WorkingDirectory = strCaminho
            startInfo.CreateNoWindow = True
            startInfo.UseShellExecute = False
            proc.StartInfo = startInfo
            proc.Start()
            proc.WaitForExit()

            ' Exit code 3 becomes a file-not-found exception and 5 an access exception; 0 and any
            ' other code return normally.
            Select Case proc.ExitCode
                Case 0
                    strErro = ""
                Case 3
                    Throw New Exception("Não foi possível encontrar o arquivo: " & nomeArquivo & ".")
                Case 5
                    Throw New UnauthorizedAccessException("Não tem permissão!")

            End Select
        Catch ex As Exception
            Throw ex

        Finally
            ' Disposed on every path, including when Start or the exit-code checks throw.
            If proc IsNot Nothing Then proc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs regsvr32 with /s so no dialog blocks the wait. Codes 3 and 5 are announced through
    ''' OnExecutarAcao. Every exception, including those for codes 3 and 5, is caught into strErro,
    ''' which is thrown at the end for RegistrarArquivos to collect.
    ''' </summary>
    Private Sub RegistrarArquivosRegsvr32(ByVal strcaminho As String, ByVal arquivo As ArquivoInfo, ByVal Desregistrar As Boolean)

        Dim proc As Process = Nothing
        Dim startInfo As ProcessStartInfo
        Dim strArquivoOrigem As String
        Dim strErro As String = ""

        Try
            proc = New Process
            startInfo = New ProcessStartInfo
            ' The path is quoted so folders with spaces reach regsvr32 as one argument.
            strArquivoOrigem = """" & strcaminho & "\" & arquivo.Nome & """"

            startInfo.FileName = "regsvr32.exe"

            If Desregistrar Then
                startInfo.Arguments = strArquivoOrigem & " /s /u "
            Else
                startInfo.Arguments = strArquivoOrigem & " /s "
            End If

            startInfo.CreateNoWindow = True
            startInfo.UseShellExecute = False
            proc.StartInfo = startInfo
            proc.Start()
            proc.WaitForExit()

            Select Case proc.ExitCode
                Case 0
                    strErro = ""
                Case 3
                    OnExecutarAcao(String.Format("Erro no registro componente {0} , erro {1}", arquivo.Nome, proc.ExitCode))
                    Throw New Exception("Não foi possível encontrar o arquivo: " & arquivo.Nome & ".")
                Case 5
                    OnExecutarAcao(String.Format("Erro no registro componente {0} , erro {1}", arquivo.Nome, proc.ExitCode))
                    Throw New UnauthorizedAccessException("Não tem permissão!")

            End Select
        Catch ex As Exception
            ' The exception is not rethrown here, so the Finally disposes the process before the
            ' collected text is thrown below.
            strErro &= "Falha tentando registrar arquivo " & arquivo.Nome & ex.Message

        Finally
            If proc IsNot Nothing Then proc.Dispose()
        End Try
        If strErro <> "" Then
            Throw New Exception(strErro)
        End If
    End Sub
End Class
