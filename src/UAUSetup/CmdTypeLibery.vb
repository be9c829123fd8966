' Builds a type library for each .NET component flagged RegistrarTLB and, when regtlibv12.exe is
' present in the framework directory, registers it. Executar reads the folder and file list
' through GerModulos, then VerificaArquivosRegistrados handles each file in turn: delete the old
' .tlb, export a new one with TypeLibConverter, register it. The whole step is skipped when /TLB
' is on the command line. Failures inside the per-file work are reported or ignored, so Executar
' returns False only when parsing or gathering file information throws.
Imports System
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

Imports System.Diagnostics

''' <summary>
''' Classe resposável por criar os arquivos tlb a partir das assembles carregadas 
''' em memória e registrar o respectivo tlb no regedit
''' </summary>
''' <remarks></remarks>
Public Class CmdTypeLibery
    Inherits CmdExecutor

    Private flagGerarTLB As Boolean
    Private flagPathInformado As Boolean


    Public Sub New(ByVal PArametros As String)
        MyBase.New(PArametros)
        ' Same case-insensitive switch tests as CmdRegistrarComp, so both classes agree on /TLB
        ' for the same parameter text.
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
        Try
            Dim strCaminhoDestinoArquivos As String
            Dim vetAquivos() As ArquivoInfo

            Try
                ' With /TLB the caller is expected to have produced type libraries through regasm
                ' /tlb, so this class does nothing and reports success.
                If FlagTLB Then Return True
                OnExecutarAcao("Extrair caminho dos arquivos para registro...")

                If (FlagTLB = True And FlagPath = False) Then
                    strCaminhoDestinoArquivos = System.Environment.CurrentDirectory
                Else
                    strCaminhoDestinoArquivos = GerModulos.ExtrairCaminhoDestinoArquivos(Me.Parametros)
                End If

                vetAquivos = GerModulos.ExtrairInfoArquivos(Me.Parametros)
            Catch ex As Exception
                Throw New Exception("Erro ao interpretar os comandos", ex)
            End Try

            OnExecutarAcao("Buscando Informações dos arquivos...")


            ' Must run before VerificaArquivosRegistrados, which reads RegistrarTLB and Tipo from
            ' each entry.
            GerModulos.BuscarInformacoesARquivos(strCaminhoDestinoArquivos, vetAquivos)
            OnExecutarAcao("Criando os arquivos de biblioteca...")

            VerificaArquivosRegistrados(strCaminhoDestinoArquivos, vetAquivos)
            Return True
        Catch
            Return False
        End Try
    End Function

    Private Sub VerificaArquivosRegistrados(ByVal strcaminho As String, ByVal vetARquivos() As ArquivoInfo)
        Dim pathArquivoTLB As String
        Try
            For Each arq As ArquivoInfo In vetARquivos
                ' Only components that are both marked RegistrarTLB and of Tipo NET get a type
                ' library; VB6 and other entries are skipped.
                If (arq.RegistrarTLB = True) AndAlso arq.Tipo = TipoComponente.NET Then

                    ' RemoveExtensaoArquivo keeps a trailing dot, so "Comp.dll" becomes "Comp."
                    ' and then "<folder>\Comp.tlb".
                    pathArquivoTLB = strcaminho & "\" & RemoveExtensaoArquivo(arq.Nome) & "tlb"
                    '** Remove TLB anterior
                    Dim filetlb As New FileInfo(pathArquivoTLB)
                    Try
                        If filetlb.Exists Then
                            ' Attributes are reset first so a read-only old file can still be
                            ' deleted; if deletion fails the export below is still tried.
                            filetlb.Attributes = FileAttributes.Normal
                            filetlb.Delete()
                        End If
                    Catch
                        OnExecutarAcao("Não foi possível deletar o arquivo tlb antigo.")
                    End Try

                    Try
                        OnExecutarAcao("Criando o arquivo de biblioteca para o componente " & arq.Nome)
                        CriarArquivoTlb(strcaminho, arq.Nome, pathArquivoTLB)

                        ' Registration uses only the file name, which RegistrarArquivosTypeLibery
                        ' joins with the folder; any error from export or registration is dropped
                        ' and the loop goes on to the next file.
                        RegistrarArquivosTypeLibery(strcaminho, RemoveExtensaoArquivo(arq.Nome) & "tlb")

                    Catch
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs regtlibv12.exe on the .tlb and waits for it. Exit code 0 is announced, 3 and 5 throw,
    ''' and other codes pass silently.
    ''' </summary>
    Private Sub RegistrarArquivosTypeLibery(ByVal strCaminho As String, ByVal nomeArquivo As String)
        Dim proc As Process = Nothing
        Dim startInfo As ProcessStartInfo
        Dim strArquivoOrigem As String
        Dim strErro As String = ""


        Try
            proc = New Process
            startInfo = New ProcessStartInfo

            strArquivoOrigem = """" & strCaminho & "\" & nomeArquivo & """"

            ' utilitário para fazer o registro ( regtlibv12.exe )
            '**  - WIN7, não a um diretório default para este utilitário e o Registro Legado não o exporta
            '**  como o completo, pois a partir do W7x64 cada aplicação pode gerenciar seu registro
            Dim strRegTypeLibery As String = StartUP.GetNetFrameworkDirectory() & "regtlibv12.exe"

            ' A missing tool is not an error: the type library stays on disk unregistered and
            ' nothing is reported.
            If Not (System.IO.File.Exists(strRegTypeLibery)) Then Return

            startInfo.FileName = strRegTypeLibery
            startInfo.Arguments = strArquivoOrigem
            startInfo.WorkingDirectory = strCaminho
            startInfo.CreateNoWindow = True
            startInfo.UseShellExecute = False
            proc.StartInfo = startInfo
            proc.Start()
            proc.WaitForExit()

            Select Case proc.ExitCode
                Case 0 : OnExecutarAcao(String.Format("Registrado com sucesso {0}", nomeArquivo))
                Case 3
                    Throw New Exception("Não foi possível encontrar o arquivo: " & nomeArquivo & ".")
                Case 5
                    Throw New UnauthorizedAccessException("Não tem permissão!")

            End Select
        Catch ex As Exception
            Throw ex

        Finally
            If proc IsNot Nothing Then proc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the name without its extension but with the trailing dot, as derived from
    ''' FileInfo.Extension. For "a.b.dll" the extension is ".dll", the parts are "a", "b", "dll",
    ''' and the result is "a.b.".
    ''' </summary>
    Private Function RemoveExtensaoArquivo(ByVal ArquivoOrigem As String) As String
        '' encontrando o arquivo
        Dim extensao As String
        Try
            Dim arq As FileInfo = My.Computer.FileSystem.GetFileInfo(ArquivoOrigem)
            extensao = arq.Extension

            Dim comp() As String = ArquivoOrigem.Split(".")
            Dim strNomeTempAntigo As String = ""


            If "." & comp(comp.Length - 1).Trim.ToLower = extensao.ToLower Then
                For j As Integer = 0 To comp.Length - 2
                    strNomeTempAntigo += comp(j) & "."
                Next

                Return strNomeTempAntigo
            Else
                ' Reached when the last dot-separated part differs from the extension FileInfo
                ' reports; the extension text is removed wherever it occurs and a dot is appended.
                Return ArquivoOrigem.Replace(extensao, "") & "."
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub CriarArquivoTlb(ByVal Caminho As String, ByVal Arquivo As String, ByVal NomeArquivoTlb As String)
        Try
            Dim asmb As System.Reflection.Assembly
            ' LoadFrom loads the assembly into this process, so its types can be exported;
            ' exceptions go back to VerificaArquivosRegistrados, which drops them.
            asmb = System.Reflection.Assembly.LoadFrom(Caminho & "\" & Arquivo)
            ' Cria a biblioteca de tipos e a salva em NomeArquivoTlb.
            CreateTypeLibrary(asmb, NomeArquivoTlb, TypeLibExporterFlags.None)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CreateTypeLibrary(ByVal assembly As Assembly, _
                        ByVal tlbPath As String, _
                        ByVal flag As TypeLibExporterFlags)
        ' The empty sink ignores exporter events and resolves no referenced assemblies.
        CreateTypeLibrary(assembly, tlbPath, flag, New EmptyTypeLibExporterNotifySink)
    End Sub

    Private Sub CreateTypeLibrary(ByVal assembly As Assembly, _
                        ByVal tlbPath As String, _
                        ByVal flag As TypeLibExporterFlags, _
                        ByVal notifySink As ITypeLibExporterNotifySink)
        ' Create a TypeLibConverter object.
        Dim TypeConverter As New TypeLibConverter()
        ' Convert the assembly to a type library.
        Dim TypeLibCreator As UCOMICreateITypeLib
        ' The converter's result is used through UCOMICreateITypeLib; if the cast gives Nothing,
        ' SaveAllChanges is skipped and no file is written.
        TypeLibCreator = TryCast(TypeConverter.ConvertAssemblyToTypeLib(assembly, tlbPath, flag, notifySink), UCOMICreateITypeLib)
        If (Not TypeLibCreator Is Nothing) Then
            '' Save the type library.
            TypeLibCreator.SaveAllChanges()

        End If
    End Sub

    ''' <summary>
    ''' Minimal notify sink required by ConvertAssemblyToTypeLib; ReportEvent discards every
    ''' message.
    ''' </summary>
    Friend Class EmptyTypeLibExporterNotifySink
        Implements ITypeLibExporterNotifySink

        Public Sub ReportEvent(ByVal eventKind As ExporterEventKind, ByVal eventCode As Integer, ByVal eventMsg As String) Implements ITypeLibExporterNotifySink.ReportEvent
            ' do nothing
        End Sub

        ''' <summary>
        ''' Returning Nothing means no type library is supplied for any referenced assembly.
        ''' </summary>
        Public Function ResolveRef(ByVal assembly As Assembly) As Object Implements ITypeLibExporterNotifySink.ResolveRef
            Return Nothing
        End Function
    End Class
End Class
