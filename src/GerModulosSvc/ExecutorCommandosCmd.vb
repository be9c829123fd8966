' Exports COM type libraries for .NET components named in a command string, and registers or
' unregisters assemblies for COM. CmdTypeLibery.Executar first parses the destination path and
' file list through GerModulos. It then fills in each file's existence and version. For each file
' flagged RegistrarTLB and of type NET, it runs ExecutarCriacaoTypeLib inside a fresh AppDomain.
' Path and file travel into that domain as named domain data, and any failure comes back in the
' "Erro" slot, so the caller can unload the domain and still rethrow; DLLRegister reuses the same
' throwaway-domain pattern around RegisterAssembly.
Imports System.Runtime.InteropServices
Imports GerModulosUAU

Public Class CmdTypeLibery
    Inherits CmdExecutor
    ''' <summary>
    ''' Set by the constructor when the parameter string contains /TLB, in any letter case.
    ''' </summary>
    Private flagGerarTLB As Boolean
    ''' <summary>
    ''' Set when the parameter string contains /P= anywhere; the path itself is extracted later by
    ''' GerModulos.ExtrairCaminhoDestinoArquivos.
    ''' </summary>
    Private flagPathInformado As Boolean

    Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
        ' Both flags are plain substring tests on the upper-cased string, so "/tlb" or "/p=" in
        ' any position, even inside a file name, sets them.
        If (PArametros.ToUpper().IndexOf("/TLB") >= 0) Then
            FlagTLB = True
        Else
            FlagTLB = False
        End If
        If (PArametros.ToUpper().IndexOf("/P=") >= 0) Then
            FlagPath = True
        Else
            FlagPath = False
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

    ''' <summary>
    ''' Any failure returns False instead of throwing, so callers only see success or failure;
    ''' progress text goes out through OnExecutarAcao as each stage starts.
    ''' </summary>
    Public Overrides Function Executar() As Boolean
        Try
            Dim strCaminho As String
            Dim vetArquivos() As ArquivoInfo
            Try
                ' With /TLB present the command returns True here, before any parsing or file
                ' work.
                If FlagTLB Then Return True

                OnExecutarAcao("Extrair caminho dos arquivos para registro...")
                'Se não informou caminho e for criar arquivos para o type lib, grava o arquivos na pasta atual.
                If (FlagTLB And Not FlagPath) Then
                    strCaminho = System.Environment.CurrentDirectory
                Else
                    strCaminho = GerModulos.ExtrairCaminhoDestinoArquivos(Me.Parametros)
                End If
                ' A parsing error from either extraction is wrapped in one "Erro ao interpretar os
                ' comandos" exception, which the outer Catch then turns into False.
                vetArquivos = GerModulos.ExtrairInfoArquivos(Me.Parametros)
            Catch ex As Exception
                Throw New Exception("Erro ao interpretar os comandos", ex)
            End Try

            OnExecutarAcao("Buscando Informações dos arquivos...")
            ' Fills ExisteNaOrigem, Versao and REgistradoNaOrigem for each entry; a missing file
            ' is marked rather than failing the command.
            GerModulos.BuscarInformacoesARquivos(strCaminho, vetArquivos)

            OnExecutarAcao("Criando os arquivos de biblioteca...")
            VerificaArquivosRegistrados(strCaminho, vetArquivos)

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub VerificaArquivosRegistrados(ByVal strcaminho As String, ByVal vetARquivos() As ArquivoInfo)
        Try
            Dim Arquivo As ArquivoInfo
            For Each Arquivo In vetARquivos
                ' Only entries that are both flagged RegistrarTLB and of type NET are exported;
                ' all others are skipped without a message.
                If Arquivo.RegistrarTLB AndAlso Arquivo.Tipo = TipoComponente.NET Then
                    OnExecutarAcao("Criando o arquivo de biblioteca para o componente " & Arquivo.Nome)
                    CriarTypeEmNovoDominio(strcaminho, Arquivo)
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the export in a separate AppDomain so the assembly loaded by LoadFrom is released when
    ''' that domain unloads, since an assembly cannot be unloaded from the domain that loaded it.
    ''' </summary>
    Private Sub CriarTypeEmNovoDominio(ByVal strcaminho As String, ByVal arquivo As ArquivoInfo)
        Try
            Dim objCriarTLB As New ExecutarCriacaoTypeLib
            Dim appDominio As AppDomain
            Try
                Dim appDominioSetup As New AppDomainSetup
                Dim Evidencias As Security.Policy.Evidence = AppDomain.CurrentDomain.Evidence
                appDominio = AppDomain.CreateDomain("RegisterDomain", Evidencias, appDominioSetup)
                ' Named data slots are the only input channel; ExecutarCriacao reads "Caminho" and
                ' "Arquivo" by these exact names, and both values must be able to cross the domain
                ' boundary.
                appDominio.SetData("Caminho", strcaminho)
                appDominio.SetData("Arquivo", arquivo)
                ' objCriarTLB is Serializable, so the delegate's target is copied into the new
                ' domain and ExecutarCriacao runs there.
                appDominio.DoCallBack(New CrossAppDomainDelegate(AddressOf objCriarTLB.ExecutarCriacao))
                ' ExecutarCriacao catches its own exceptions and stores them in "Erro"; reading
                ' that slot is how a failure inside the domain reaches this one.
                Dim ex As Object = appDominio.GetData("Erro")
                If Not ex Is Nothing Then Throw DirectCast(ex, Exception)
            Catch ex As Exception
                Throw ex
            Finally
                ' Unloading in Finally releases the domain and its loaded assembly on success and
                ' failure alike.
                If Not appDominio Is Nothing Then AppDomain.Unload(appDominio)
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Must be Serializable for DoCallBack to copy it into the new domain; it holds no state and
    ''' reads its inputs from the current domain's data.
    ''' </summary>
    <Serializable()> _
    Protected Friend Class ExecutarCriacaoTypeLib

        Public Sub ExecutarCriacao()
            Try
                Dim Caminho As String = AppDomain.CurrentDomain.GetData("Caminho")
                Dim arquivo As ArquivoInfo = AppDomain.CurrentDomain.GetData("Arquivo")

                ' Builds Caminho\<name without extension>tlb; for example Caminho C:\M and Nome
                ' Modulo.dll give C:\M\Modulo.tlb, because RemoveExtensaoArquivo keeps the
                ' trailing dot.
                Dim nomeArquivoTBL As String = Caminho & "\" & RemoveExtensaoArquivo(arquivo.Nome) & "tlb"
                Dim arqTlb As New System.IO.FileInfo(nomeArquivoTBL)
                Try
                    If arqTlb.Exists Then
                        ' Clearing attributes first lets Delete succeed on a read-only file.
                        arqTlb.Attributes = IO.FileAttributes.Normal
                        arqTlb.Delete()
                    End If
                Catch ex As Exception
                    Throw
                End Try
                'Recompila a biblioteca gerando um novo type lib.
                Try
                    CriarArquivoTlb(Caminho, arquivo.Nome, nomeArquivoTBL)
                    ' Registration runs only after the .tlb has been written, and receives the
                    ' bare file name while Caminho becomes the working directory.
                    RegistrarArquivosTypeLibery(Caminho, RemoveExtensaoArquivo(arquivo.Nome) & "tlb")
                Catch ex As Exception
                    Throw
                End Try


            Catch ex As Exception
                ' Every failure is parked in the "Erro" slot instead of thrown, for
                ' CriarTypeEmNovoDominio to read after DoCallBack returns.
                AppDomain.CurrentDomain.SetData("Erro", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Runs regtlibv12.exe from the framework directory on the .tlb, waits for it to exit, and
        ''' maps its exit code to an exception.
        ''' </summary>
        Private Sub RegistrarArquivosTypeLibery(ByVal strCaminho As String, ByVal nomeArquivo As String)
            Try

                Using objProcesso As New Process
                Dim processInfo As New ProcessStartInfo

                ' Quotes keep a path containing spaces as a single argument.
                Dim ArquivoARegistrar As String = """" & strCaminho & "\" & nomeArquivo & """"
                Dim CaminhoNetFrame As String = StartUP.GetNetFrameworkDirectory() & _
                    "regtlibv12.exe"

                ' When the tool is not present, registration is skipped without error.
                If Not System.IO.File.Exists(CaminhoNetFrame) Then
                    Exit Sub
                End If
                processInfo.FileName = CaminhoNetFrame
                processInfo.Arguments = ArquivoARegistrar
                processInfo.WorkingDirectory = strCaminho
                processInfo.CreateNoWindow = True
                processInfo.UseShellExecute = False

                objProcesso.StartInfo = processInfo
                objProcesso.Start()
                objProcesso.WaitForExit()

                ' Only exit codes 3 (file not found) and 5 (no permission) become exceptions; any
                ' other code, including other non-zero ones, passes as success.
                Select Case objProcesso.ExitCode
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
        ''' Returns the name with its last extension removed but the dot kept, ready for a new
        ''' extension to be appended.
        ''' </summary>
        Private Function RemoveExtensaoArquivo(ByVal ArquivoOrigem As String) As String
            Try
                Dim extension As String = My.Computer.FileSystem.GetFileInfo(ArquivoOrigem).Extension
                ' Splits on dots and rejoins all but the last part: "a.b.dll" gives a, b, dll;
                ' ".dll" matches the extension, so the loop yields "a.b.".
                Dim arqSeparado() As String = ArquivoOrigem.Split(".")
                Dim nomeSemExtensao As String = ""

                'Se foi informado a extensão
                If "." & arqSeparado(arqSeparado.Length - 1).Trim.ToLower = extension.ToLower Then
                    For X As Integer = 0 To arqSeparado.Length - 2
                        nomeSemExtensao = nomeSemExtensao & arqSeparado(X) & "."
                    Next

                    Return nomeSemExtensao
                Else
                    ' When the last part does not match the extension, every occurrence of the
                    ' extension text is removed and a dot appended.
                    Return ArquivoOrigem.Replace(extension, "") & "."
                End If


            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Sub CriarArquivoTlb(ByVal Caminho As String, ByVal Arquivo As String, ByVal NomeArquivoTlb As String)
            Try
                ' LoadFrom loads the assembly into the current domain, which during
                ' ExecutarCriacao is the temporary one.
                Dim assem As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(Caminho & "\" & Arquivo)
                CreateTypeLibrary(assem, NomeArquivoTlb, TypeLibExporterFlags.None)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub CreateTypeLibrary(ByVal assembly As System.Reflection.Assembly, ByVal tlbPath As String, ByVal flag As TypeLibExporterFlags)
            ' This overload supplies a sink that ignores exporter events.
            CreateTypeLibrary(assembly, tlbPath, flag, New ExecutarCriacaoTypeLib.EmptyTypeLibExporterNotifySink())
        End Sub

        Private Sub CreateTypeLibrary(ByVal assembly As System.Reflection.Assembly, ByVal tlbPath As String, ByVal flag As TypeLibExporterFlags, ByVal notifySink As ITypeLibExporterNotifySink)
            ' Create the type library converter
            Dim converter As New TypeLibConverter
            ' Export the type library and save all the changes
            Dim typeLib As UCOMICreateITypeLib = TryCast(converter.ConvertAssemblyToTypeLib(assembly, tlbPath, flag, notifySink), UCOMICreateITypeLib)
            ' ConvertAssemblyToTypeLib builds the library in memory and SaveAllChanges writes it
            ' to tlbPath; if the result is not a UCOMICreateITypeLib, nothing is saved.
            If typeLib IsNot Nothing Then
                typeLib.SaveAllChanges()
            End If
        End Sub
        <Serializable()> _
         Friend Class EmptyTypeLibExporterNotifySink
            Implements ITypeLibExporterNotifySink
            ''' <summary>
            ''' Exporter events are discarded.
            ''' </summary>
            Public Sub ReportEvent(ByVal eventKind As ExporterEventKind, ByVal eventCode As Integer, ByVal eventMsg As String) Implements ITypeLibExporterNotifySink.ReportEvent
            End Sub
            ''' <summary>
            ''' Returning Nothing supplies no type library for any referenced assembly.
            ''' </summary>
            Public Function ResolveRef(ByVal assembly As System.Reflection.Assembly) As Object Implements ITypeLibExporterNotifySink.ResolveRef
                Return Nothing
            End Function
        End Class

    End Class

End Class

''' <summary>
''' Serializable so the instance, together with its DLLaRegistrar path, is copied into the new
''' domain by DoCallBack.
''' </summary>
<Serializable()> _
Public Class DLLRegister

    Private Declare Function GetLastError Lib "kernel32" Alias "GetLastError" () As Long

    Private Const FORMAT_MESSAGE_FROM_SYSTEM = &H1000
    Private Const MAX_MESSAGE_LENGTH = 512
    ''' <summary>
    ''' Path handed to the callback; it must be set before DoCallBack because the callback takes no
    ''' arguments.
    ''' </summary>
    Private DLLaRegistrar As String

    Private Sub RegistrarDLLCallBAck()
        RegistrarDll(DLLaRegistrar)
    End Sub

    ''' <summary>
    ''' Same throwaway-domain pattern as CriarTypeEmNovoDominio, so the assembly loaded for
    ''' registration is released when the domain unloads; unlike it, no result slot is read back.
    ''' </summary>
    Public Shared Sub RegistrarDLLNOVODOMINIO(ByVal CaminhoDLL As String)
        Dim objCriarTLB As New DLLRegister
        objCriarTLB.DLLaRegistrar = CaminhoDLL
        Dim appDominio As AppDomain
        Try
            Dim appDominioSetup As New AppDomainSetup
            Dim Evidencias As Security.Policy.Evidence = AppDomain.CurrentDomain.Evidence
            appDominio = AppDomain.CreateDomain("RegisterDomain", Evidencias, appDominioSetup)
            appDominio.DoCallBack(New CrossAppDomainDelegate(AddressOf objCriarTLB.RegistrarDLLCallBAck))
        Catch ex As Exception
            Throw ex
        Finally
            If Not appDominio Is Nothing Then AppDomain.Unload(appDominio)
        End Try
    End Sub

    'Função que verifica se o DLL existe
    Private Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As IntPtr) As Long
    Private Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As IntPtr

    ''' <summary>
    ''' Loads the file with LoadLibraryA and frees it at once; a non-zero handle means the module
    ''' could be loaded, and that alone decides the result.
    ''' </summary>
    Public Shared Function IsDLLAvailable(ByVal DllFilename As String) As Boolean
        Try
            Dim lngResult As IntPtr
            lngResult = LoadLibrary(DllFilename)
            ' Make sure we got a valid handle to the module.
            If lngResult <> IntPtr.Zero Then
                ' Valid handle value... free the library. '
                Try
                    ' A failure to free still returns True, since the load itself already
                    ' succeeded.
                    FreeLibrary(lngResult)
                Catch ex As Exception
                    'Erro para liberar DLL. Provavelmente por estar em uso!
                    'Pode informar como DLL disponivel, pois sabemos que existe.
                End Try
                Return True
            Else
                ' Invalid file name or other error... return False.
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub RegistrarDll(ByVal AssemblyARegistrar As System.Reflection.Assembly)
        Dim objRegistrar As New System.Runtime.InteropServices.RegistrationServices
        Try
            ' SetCodeBase records the assembly's file location in the registration, so COM clients
            ' can locate an assembly outside the global assembly cache.
            objRegistrar.RegisterAssembly(AssemblyARegistrar, System.Runtime.InteropServices.AssemblyRegistrationFlags.SetCodeBase)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub RegistrarDll(ByVal CAminhoDLL As String)
        ' A missing file raises ArgumentNullException with the path as the parameter name.
        If My.Computer.FileSystem.FileExists(CAminhoDLL) Then
            Try
                Dim AssemblyARegistrar As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(CAminhoDLL)
                Me.RegistrarDll(AssemblyARegistrar)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Throw New ArgumentNullException(CAminhoDLL, "O arquivo DLL informado não foi encontrado.")
        End If
    End Sub

    Public Sub DesregistrarDll(ByVal AssemblyARegistrar As System.Reflection.Assembly)
        Dim objRegistrar As New System.Runtime.InteropServices.RegistrationServices
        Try
            ' Only ApplicationException is caught and rethrown; other exceptions propagate
            ' unchanged.
            objRegistrar.UnregisterAssembly(AssemblyARegistrar)
        Catch ex As ApplicationException
            Throw ex
        End Try
    End Sub

    Public Sub DesregistrarDll(ByVal CAminhoDLL As String)
        If My.Computer.FileSystem.FileExists(CAminhoDLL) Then
            Try
                ' Uses LoadFile, whereas RegistrarDll(String) uses LoadFrom; unregistration has no
                ' temporary-domain wrapper.
                Dim AssemblyARegistrar As System.Reflection.Assembly = System.Reflection.Assembly.LoadFile(CAminhoDLL)
                Me.DesregistrarDll(AssemblyARegistrar)
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Throw New ArgumentNullException(CAminhoDLL, "O arquivo DLL informado não foi encontrado.")
        End If
    End Sub

End Class
