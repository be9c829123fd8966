' File-system helpers used to deploy components: emptying folders, deleting, renaming, copying and
' moving files, running programs, reading file versions and Web.config appSettings. Each method
' works on its own from the paths it receives and shares no state. Nearly all methods report
' failure as False or an empty string instead of throwing; BuscaArquivosDiretorios is the one that
' lets exceptions through.
Imports System.IO
Imports System.Configuration
Imports System.ComponentModel

Public Class ManipulacaoArquivos
    ''' <summary>
    ''' Empties the folder but keeps it: subdirectories are deleted recursively first, then the
    ''' top-level files. The first failure stops the work and returns False, leaving whatever was
    ''' already deleted gone.
    ''' </summary>
    Public Function RemoverArquivos(ByVal diretorioArquivos As String) As Boolean
        Try
            Dim ret As Boolean = True

            Dim diretorioInfo As DirectoryInfo = New DirectoryInfo(diretorioArquivos.Trim("\"))
            Dim conteudo As String = String.Empty

            Dim fileInDirectory As FileInfo

            Dim subdirEntries As String() = IO.Directory.GetDirectories(diretorioArquivos)
            For i As Integer = 0 To subdirEntries.Length - 1
                Directory.Delete(subdirEntries(i), True)
            Next

            Dim arquivos As FileInfo() = diretorioInfo.GetFiles()
            For Each fileInDirectory In arquivos
                File.Delete(Path.Combine(diretorioInfo.FullName, fileInDirectory.Name))
            Next

            Return ret

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' A file that does not exist still counts as success.
    ''' </summary>
    Public Function ExcluirArquivo(ByVal diretorioArquivo As String, ByVal nomeArquivo As String) As Boolean
        Try
            Dim ret As Boolean = True

            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo)) Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo))
            End If

            Return ret

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the program hidden with the given folder as working directory and blocks until it
    ''' exits. Exit codes 3 and 5 return False; 0 and every other code return True, as does nothing
    ''' else but a launch failure returning False.
    ''' </summary>
    Public Function ExecutarArquivo(ByVal caminho As String, ByVal arquivo As String, Optional ByVal argumentos As String = Nothing) As Boolean
        Try
            Using ProcessoExecucao As New Process()
            Dim StartInfo As New ProcessStartInfo()
            StartInfo.FileName = caminho.TrimEnd("\") & "\" & arquivo
            StartInfo.WorkingDirectory = caminho.TrimEnd("\")
            StartInfo.CreateNoWindow = True
            StartInfo.UseShellExecute = False

            ' VB treats Nothing and an empty string as equal here, so both mean no arguments.
            If argumentos <> Nothing Then
                StartInfo.Arguments = argumentos
            End If

            ProcessoExecucao.StartInfo = StartInfo
            ProcessoExecucao.Start()
            ProcessoExecucao.WaitForExit()

            'https://msdn.microsoft.com/en-us/library/3has7ak0(v=vs.110).aspx
            Select Case ProcessoExecucao.ExitCode
                Case 0
                    Return True
                Case 3
                    Return False
                Case 5
                    Return False
                Case Else
                    Return True
            End Select
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Launches PowerShell with the quoted path and returns at once without waiting, so True only
    ''' means the process started, not that the script succeeded.
    ''' </summary>
    Public Function ExecutarComando(ByVal caminhoCompleto As String) As Boolean
        Try
            Shell("powershell """ & caminhoCompleto & """")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' novoNomeArquivo must be a bare name, since RenameFile rejects path information; a missing
    ''' source file returns False.
    ''' </summary>
    Public Function RenomearArquivo(ByVal diretorioArquivo As String, ByVal nomeArquivo As String, ByVal novoNomeArquivo As String) As Boolean
        Try
            Dim ret = True

            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo)) Then
                My.Computer.FileSystem.RenameFile(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo), novoNomeArquivo)
            Else
                ret = False
            End If

            Return ret
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' With arquivo given, copies that single file, overwriting the target. Otherwise it copies the
    ''' whole tree: it creates destino if needed, overwrites files, and recurses into subfolders. A
    ''' failed subfolder sets the result to False but the loop keeps copying the rest.
    ''' </summary>
    Public Function CopiarArquivos(ByVal origem As String, ByVal destino As String, Optional ByVal arquivo As String = Nothing) As Boolean
        Try
            Dim ret As Boolean = True
            Dim dirInfo = New DirectoryInfo(origem)
            Dim fInfo As FileSystemInfo


            If arquivo <> Nothing Then
                Dim diretorioDestino As DirectoryInfo = New DirectoryInfo(destino)
                Dim diretorioOrigem As DirectoryInfo = New DirectoryInfo(origem)
                My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(diretorioOrigem.FullName, arquivo), My.Computer.FileSystem.CombinePath(diretorioDestino.FullName, arquivo), True)
            Else
                If Not Directory.Exists(destino) Then Directory.CreateDirectory(destino)

                For Each fInfo In dirInfo.GetFileSystemInfos
                    Dim destName As String = Path.Combine(destino, fInfo.Name)

                    If TypeOf fInfo Is FileInfo Then
                        File.Copy(fInfo.FullName, destName, True)
                    Else
                        ' Subfolders whose name is exactly "bkp" or "temp" are skipped at every
                        ' depth.
                        If Not destName.Split("\").Last = "bkp" And Not destName.Split("\").Last = "temp" Then
                            If Not CopiarArquivos(fInfo.FullName, destName) Then
                                ret = False
                            End If
                        End If
                    End If
                Next
            End If

            Return ret
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Missing file or any error yields an empty string.
    ''' </summary>
    Public Function ObterVersaoArquivo(ByVal caminho As String) As String
        Try
            Dim ret As String = String.Empty

            If File.Exists(caminho) Then
                Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(caminho)
                ret = fvi.FileVersion
            End If

            Return ret
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Opens the folder's Web.config as a mapped configuration file and reads one appSettings
    ''' value. A missing file, or a missing key, whose lookup returns Nothing and throws on .Value,
    ''' both yield an empty string.
    ''' </summary>
    Public Function LerChaveAppSettingWebConfig(ByVal diretorioFisico As String, ByVal chave As String) As String
        Try
            Dim ret As String = String.Empty
            Dim arquivoExecutavel As String = String.Empty
            Dim chaveAppSetting As String = String.Empty

            arquivoExecutavel = diretorioFisico.Trim("/") & "\Web.config"

            If File.Exists(arquivoExecutavel) Then
                Dim configFile = New ExeConfigurationFileMap With {.ExeConfigFilename = arquivoExecutavel}
                Dim config = ConfigurationManager.OpenMappedExeConfiguration(configFile, ConfigurationUserLevel.None)
                Dim appSettings = TryCast(config.GetSection("appSettings"), AppSettingsSection)

                chaveAppSetting = appSettings.Settings(chave).Value
            End If

            Return chaveAppSetting
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Never overwrites: an existing destination returns False. The destination's parent folder is
    ''' created when absent.
    ''' </summary>
    Public Function MoverArquivos(ByVal arquivoOrigem As String, ByVal arquivoDestino As String) As Boolean
        Try
            If File.Exists(arquivoDestino) Then
                Return False
            End If

            If Not Directory.Exists(Path.GetDirectoryName(arquivoDestino)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(arquivoDestino))
            End If

            File.Move(arquivoOrigem, arquivoDestino)

            Return True
        Catch ex As Win32Exception
            Return False
        Catch ioEx As IO.IOException
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces the list rather than appending to it: the result holds the full path of every file
    ''' under the folder, at any depth. When the folder does not exist, the list passed in comes
    ''' back unchanged.
    ''' </summary>
    Public Function BuscaArquivosDiretorios(ByVal diretorio As String, ByVal listaDiretoriosArquivos As List(Of String), Optional NomeDiretorio As String = "") As List(Of String)

        Dim diretorios As IO.DirectoryInfo = New DirectoryInfo(diretorio)

        If diretorios.Exists Then
            Dim arquivos As IO.FileInfo() = diretorios.GetFiles("*", SearchOption.AllDirectories)

            listaDiretoriosArquivos = arquivos.Select(Function(x) x.FullName).ToList
        End If

        Return listaDiretoriosArquivos
    End Function

End Class
