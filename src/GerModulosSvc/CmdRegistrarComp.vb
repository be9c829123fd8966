' Registers a set of component files in two passes: first it unregisters the files marked
' LimparRegistro, then it registers every file, using regsvr32 for VB6 components and regasm or
' DLLRegister for the rest. The regsvr32 and regasm runs happen inside a throwaway AppDomain
' through ExecutarRegistro, fed by RegistrarEmNovoDominio. Files that raise
' BadImageFormatException go to CmdRegistrarActiveX in one extra call, other errors are gathered
' and thrown together, and Executar turns that into an error report and False; after success it
' also runs CmdTypeLibery with the same parameters.
Imports System
Imports System.Environment
Imports System.Diagnostics

<Serializable()> Public Class CmdRegistrarComp
    Inherits CmdExecutor

    ''' <summary>
    ''' Set from /TLB in the constructor; it sends every non-VB6 file through regasm /tlb.
    ''' </summary>
    Private flagGerarTLB As Boolean
    ''' <summary>
    ''' Set from /P=; without it, a /TLB run takes the files from the current directory.
    ''' </summary>
    Private flagPathInformado As Boolean

    Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
        ' Case-insensitive substring tests, so "/tlb" anywhere, even inside a longer word, sets
        ' FlagTLB.
        If PArametros.ToUpper().IndexOf("/TLB") >= 0 Then
            Me.FlagTLB = True
        Else
            Me.FlagTLB = False
        End If
        If PArametros.ToUpper().IndexOf("/P=") >= 0 Then
            Me.FlagPath = True
        Else
            Me.FlagPath = False
        End If
    End Sub

    Public Property FlagTLB() As Boolean
        Get
            Return flagGerarTLB
        End Get
        Set(ByVal value As Boolean)
            flagGerarTLB = value
        End Set
    End Property

    Public Property FlagPath() As Boolean
        Get
            Return flagPathInformado
        End Get
        Set(ByVal value As Boolean)
            flagPathInformado = value
        End Set
    End Property

    Public Overrides Function Executar() As Boolean
        Dim objInterpretador As InterpretadorComandos = New InterpretadorComandos
        Dim componente As GerModulos = New GerModulos
        Dim strCaminho As String
        Dim arquivos As ArquivoInfo()

        Try
            OnExecutarAcao("Extrair caminho dos arquivos para registro...")

            ' Parsed as FlagTLB And (FlagPath = False), since = binds tighter than And.
            If FlagTLB And FlagPath = False Then
                strCaminho = CurrentDirectory
            Else
                strCaminho = componente.ExtrairCaminhoDestinoArquivos(Me.Parametros)
            End If

            arquivos = componente.ExtrairInfoArquivos(Me.Parametros)

            Dim TipoPesquisa As Integer = Me.Parametros.IndexOf("SegundoLogin")

        Catch ex As Exception
            Throw New Exception("Erro ao interpretar os comandos", ex)
        End Try


        OnExecutarAcao("Buscando Informações dos arquivos...")
        ' Outside both Try blocks, so a failure here reaches the caller as an exception instead of
        ' a False result.
        GerModulos.BuscarInformacoesARquivos(strCaminho, arquivos)

        Try
            RegistrarArquivos(strCaminho, arquivos)  ' Primeira tentativa de registro.

            'Registrando componentes TLBs
            Try
                Dim tlb As New CmdTypeLibery(Me.Parametros)
                AddHandler tlb.ExecutarAcao, AddressOf OnExecutarAcao
                tlb.Executar()
            Catch ex As Exception
                OnExecutarAcao("Não foi possível registrar os arquivos TLBs ")
            End Try

            Return True
        Catch ex As Exception

            ' A registration failure becomes an error report and a False return, and the
            ' type-library step is skipped.
            OnErroAtualizandoArquivo(ex.Message)
            Return False
        End Try
    End Function

#Region "Register test"

    Private Sub RegistrarArquivos(ByVal strcaminho As String, ByVal vetARquivos As ArquivoInfo())
        Dim registroDll As New DLLRegister()
        Dim lArquivosNaoRegistrados As String = ""
        Dim msgErro As String = ""
        ' True when "/codebase" appears in any case after the first character; VB6 files never
        ' receive it.
        Dim codebase As Boolean = IIf(Me.Parametros.ToLower.IndexOf("/codebase") > 0, True, False)

        ' Every unregistration finishes before any registration starts, so a file registered in
        ' the second loop is not undone by a later unregistration.
        For Each arquivo As ArquivoInfo In vetARquivos

            Try
                If arquivo.LimparRegistro Then
                    OnExecutarAcao(String.Format("Cancelando componente {0} ", arquivo.Nome))
                    Try
                        Select Case arquivo.Tipo
                            Case TipoComponente.VB6
                                RegistrarEmNovoDominio(strcaminho, arquivo, True, False)
                            Case Else
                                RegistrarEmNovoDominio(strcaminho, arquivo, True, codebase)
                        End Select
                    Catch ex As BadImageFormatException
                        ' Files the loader rejects are queued as " /F" plus their name for the
                        ' regsvr32 fallback after both loops.
                        lArquivosNaoRegistrados = lArquivosNaoRegistrados & " /F" & arquivo.Nome
                    Catch ex As Exception
                        msgErro = msgErro & "Erro ao registrar:  " & strcaminho & "\" & arquivo.Nome & vbNewLine & ex.Message & vbNewLine
                    End Try
                End If

            Catch ex As Exception
                ' The inner handlers catch every exception from the Select, so only the progress
                ' call can land here, and it ends the whole method.
                Throw New Exception("Erro ao registrar:  " & strcaminho & "\" & arquivo.Nome & vbNewLine & ex.Message)
            End Try
        Next

        For Each arquivo As ArquivoInfo In vetARquivos

            Try
                OnExecutarAcao(String.Format("Registrando componente {0} ", arquivo.Nome))
                Try
                    Select Case arquivo.Tipo
                        Case TipoComponente.VB6

                            RegistrarEmNovoDominio(strcaminho, arquivo, False, False)
                        Case Else
                            ' FlagTLB or the file's own RegistrarTLB sends it through regasm with
                            ' /tlb in a separate domain; otherwise DLLRegister registers it.
                            If FlagTLB Or arquivo.RegistrarTLB Then
                                RegistrarEmNovoDominio(strcaminho, arquivo, False, codebase) '21/05/14 - solicitação cliente com arquivo sem foi registrodo no processo de atualização que gerava erro
                            Else
                                DLLRegister.RegistrarDLLNOVODOMINIO(strcaminho & "\" & arquivo.Nome)
                            End If
                    End Select
                Catch ex As BadImageFormatException
                    lArquivosNaoRegistrados = lArquivosNaoRegistrados & " /F" & arquivo.Nome
                Catch ex As Exception
                    msgErro = msgErro & "Erro ao registrar:  " & strcaminho & "\" & arquivo.Nome & vbNewLine & ex.Message & vbNewLine
                End Try
            Catch ex As Exception
                Throw New Exception("Erro ao registrar:  " & strcaminho & "\" & arquivo.Nome & vbNewLine & ex.Message)
            End Try
        Next

        ' Example: strcaminho C:\App with failures a.dll and b.ocx gives "/REGCOMP /P=C:\App
        ' /Fa.dll /Fb.ocx" for CmdRegistrarActiveX; its error is added to msgErro instead of
        ' stopping the method.
        If lArquivosNaoRegistrados <> "" Then
            Try
                Dim reg As New CmdRegistrarActiveX("/REGCOMP /P=" & strcaminho & lArquivosNaoRegistrados)
                AddHandler reg.ExecutarAcao, AddressOf OnExecutarAcao
                reg.Executar()
            Catch ex As Exception
                msgErro = msgErro & "Erro ao registrar: " & ex.Message
            End Try
        End If

        ' The errors of both loops and of the fallback leave together here as one exception.
        If msgErro <> "" Then
            Throw New Exception(msgErro)
        End If

    End Sub

    ''' <summary>
    ''' Runs ExecutarRegistro.z in a new AppDomain: inputs go in through the data slots Caminho,
    ''' Arquivo, DesRegr and ComCodeBase, and an exception comes back through Erro. Values crossing
    ''' domains must be serializable or marshal by reference, so ArquivoInfo has to be one of these.
    ''' </summary>
    Private Sub RegistrarEmNovoDominio(ByVal strcaminho As String, ByVal arquivo As ArquivoInfo, ByVal Desregistrar As Boolean, ByVal ComCodeBase As Boolean)
        Try
            Dim registrar As ExecutarRegistro = New ExecutarRegistro

            Dim Domain As AppDomain = Nothing
            Try
                Dim setup As AppDomainSetup = New AppDomainSetup()
                Dim evidencia As System.Security.Policy.Evidence = AppDomain.CurrentDomain.Evidence
                Domain = AppDomain.CreateDomain("RegisterDomain", evidencia, setup)

                Domain.SetData("Caminho", strcaminho)
                Domain.SetData("Arquivo", arquivo)
                Domain.SetData("DesRegr", Desregistrar)
                Domain.SetData("ComCodeBase", ComCodeBase)
                ' DoCallBack runs z in the new domain and returns when it ends, so Erro is filled
                ' by then.
                Domain.DoCallBack(AddressOf registrar.z) 'chamada da classe que tratará o assembly
                Dim objErro As Object = Domain.GetData("Erro")
                If Not objErro Is Nothing Then
                    ' z stores its exception instead of letting it cross the boundary; it is
                    ' raised again here in the caller's domain.
                    Throw CType(objErro, Exception)
                End If
            Catch ex As Exception
                Throw ex
            Finally ' Em caso de sucesso ou erro libera o domainio
                ' Unloading in Finally frees the domain and the assemblies it loaded, on success
                ' and on failure.
                If Not Domain Is Nothing Then AppDomain.Unload(Domain)
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Serializable so DoCallBack can carry the delegate to z, bound to this instance, into the
    ''' other domain.
    ''' </summary>
    <Serializable()> Protected Friend Class ExecutarRegistro

        Sub New()
        End Sub

#Region "Métodos"
        ''' <summary>
        ''' Reads the four slots, chooses regsvr32 for VB6 files and regasm for the rest, and stores
        ''' any exception in Erro.
        ''' </summary>
        Public Sub z()
            Try
                Dim strCaminho As String = CType(AppDomain.CurrentDomain.GetData("Caminho"), String)
                Dim arquivo As ArquivoInfo = CType(AppDomain.CurrentDomain.GetData("Arquivo"), ArquivoInfo)
                Dim Desregistrar As Boolean = CType(AppDomain.CurrentDomain.GetData("DesRegr"), Boolean)
                Dim codebase As Boolean = CType(AppDomain.CurrentDomain.GetData("ComCodeBase"), Boolean)

                Select Case arquivo.Tipo
                    Case TipoComponente.VB6
                        RegistrarArquivosRegsvr32(strCaminho, arquivo, Desregistrar)
                    Case Else
                        RegistrarArquivosComTLB(strCaminho, arquivo.Nome, Desregistrar, codebase)
                End Select
            Catch ex As Exception
                AppDomain.CurrentDomain.SetData("Erro", ex)
            End Try
        End Sub
#End Region

        ''' <summary>
        ''' Runs regasm on the file and waits; with Desregistrar it passes /u, otherwise /tlb, and
        ''' /codebase is appended when ComCodeBase is set.
        ''' </summary>
        Private Sub RegistrarArquivosComTLB(ByVal strCaminho As String, ByVal nomeArquivo As String, ByVal Desregistrar As Boolean, ByVal ComCodeBase As Boolean)
            Try
                Dim MyStartInfo As ProcessStartInfo

                Dim arquivo As String = """" & strCaminho & "\" & nomeArquivo & """"
                Using MyProcess As New Process
                MyStartInfo = New ProcessStartInfo
                ' The directory string is joined directly to regasm.exe, so it must end with a
                ' path separator.
                MyStartInfo.FileName = StartUP.GetNetFrameworkDirectory() & "regasm.exe"
                If Desregistrar Then
                    MyStartInfo.Arguments = arquivo & " /u" & IIf(ComCodeBase, " /codebase", "")
                Else
                    ' Example: C:\App and x.dll with codebase give the arguments "C:\App\x.dll"
                    ' /tlb /codebase.
                    MyStartInfo.Arguments = arquivo & " /tlb" & IIf(ComCodeBase, " /codebase", "")
                End If

                MyStartInfo.WorkingDirectory = strCaminho
                MyStartInfo.CreateNoWindow = True
                MyStartInfo.UseShellExecute = False
                MyProcess.StartInfo = MyStartInfo
                MyProcess.Start()
                MyProcess.WaitForExit()

                ' Only exit codes 3 and 5 raise an error here; any other code is taken as done.
                Select Case MyProcess.ExitCode
                    Case 3
                        Throw New Exception("Não foi possível encontrar o arquivo: " & nomeArquivo & ".")
                    Case 5
                        Throw New UnauthorizedAccessException("Não tem permissão!")
                End Select
                End Using
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Runs regsvr32 silently on the file, with /u when Desregistrar is set, and waits for it.
        ''' </summary>
        Private Sub RegistrarArquivosRegsvr32(ByVal strcaminho As String, ByVal arquivo As ArquivoInfo, ByVal Desregistrar As Boolean)
            Dim MyProcess As Process = Nothing
            Dim MyStartInfo As ProcessStartInfo
            Dim nmArquivo As String
            Dim msgErro As String = ""

            Try

                MyProcess = New Process
                MyStartInfo = New ProcessStartInfo
                nmArquivo = """" & strcaminho & "\" & arquivo.Nome & """"

                MyStartInfo.FileName = "regsvr32.exe"
                If Desregistrar Then
                    MyStartInfo.Arguments = nmArquivo & " " & "/s /u "
                Else
                    MyStartInfo.Arguments = nmArquivo & " /s "
                End If

                MyStartInfo.CreateNoWindow = True
                MyStartInfo.UseShellExecute = False
                MyProcess.StartInfo = MyStartInfo
                MyProcess.Start()
                MyProcess.WaitForExit()


                ' Code 0 clears msgErro, 3 and 5 throw, and any other code leaves msgErro empty as
                ' well.
                Select Case MyProcess.ExitCode
                    Case 0
                        msgErro = ""
                    Case 3
                        Throw New Exception("Não foi possível encontrar o arquivo: " & arquivo.Nome & ".")
                    Case 5
                        Throw New UnauthorizedAccessException("Não tem permissão!")
                End Select
            Catch ex As Exception
                ' This also catches the exceptions thrown just above, so an access error leaves
                ' the method as a plain Exception with the file name in front.
                msgErro = msgErro & "Falha tentando registrar arquivo " & arquivo.Nome & ex.Message
            Finally
                If MyProcess IsNot Nothing Then MyProcess.Dispose()
            End Try
            If msgErro <> "" Then
                Throw New Exception(msgErro)
            End If
        End Sub
    End Class

#End Region

End Class
