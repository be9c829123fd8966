' File and process helpers that catch every exception and report failure as False or an empty
' string instead of throwing. The methods share no state and each stands alone. Only
' CopiarArquivos calls itself, once per subfolder.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Configuration


Public Class ManipulacaoArquivos


    ''' <summary>
    ''' Empties the folder but keeps it: subfolders are deleted with their contents, then the
    ''' top-level files. On any exception, including a missing folder, it returns False, possibly
    ''' after deleting part of the contents.
    ''' </summary>
    Public Function RemoverArquivos(ByVal diretorioArquivos As String) As Boolean
        Try
            Dim RemoveLogico As Boolean = True

            ' Trim strips backslashes from both ends of the path.
            Dim dir As New DirectoryInfo(diretorioArquivos.Trim("\"))
            Dim subDirectory As String = String.Empty
            Dim fi As IO.FileInfo

            For Each subDirectory In Directory.GetDirectories(diretorioArquivos)
                Directory.Delete(subDirectory, True)
            Next subDirectory

            For Each fi In dir.GetFiles()
                File.Delete(Path.Combine(dir.FullName, fi.Name))
            Next fi

            Return RemoveLogico

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True both when the file was deleted and when it did not exist. It returns False only
    ''' on an exception.
    ''' </summary>
    Public Function ExcluirArquivo(ByVal diretorioArquivo As String, ByVal nomeArquivo As String) As Boolean

        Try
            Dim excLógica As Boolean = True
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo)) Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo))
            End If
            Return excLógica
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Blocks with no timeout until the program exits. Exit codes 3 and 5 give False, and so does
    ''' any exception. Every other exit code, nonzero ones included, gives True.
    ''' </summary>
    Public Function ExecutarArquivo(ByVal caminho As String, ByVal arquivo As String, Optional ByVal argumentos As String = Nothing) As Boolean
        Try
            Dim Sucesso As Boolean = True
            Using proc As New Process
            Dim startInfo As New ProcessStartInfo

            ' For example, "C:\app\" and "x.exe" give "C:\app\x.exe".
            startInfo.FileName = caminho.TrimEnd("\") & "\" & arquivo
            startInfo.WorkingDirectory = caminho.TrimEnd("\")
            startInfo.CreateNoWindow = True
            ' CreateNoWindow only takes effect when UseShellExecute is False.
            startInfo.UseShellExecute = False
            ' In Visual Basic, Nothing compares equal to "", so an empty string also leaves
            ' Arguments unset.
            If argumentos <> Nothing Then
                startInfo.Arguments = argumentos
            End If

            proc.StartInfo = startInfo
            proc.Start()

            proc.WaitForExit()
            Select Case proc.ExitCode
                Case 0 'Sem erro. OK
                Case 3 'Erro 3. ERROR_PATH_NOT_FOUND
                    Return False
                Case 5 'Erro 5. ERROR_ACCESS_DENIED
                    Return False
            End Select
            End Using

            Return Sucesso
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Function ExecutarComando(ByVal caminhoCompleto As String) As Boolean

        Try
            ' Shell returns as soon as PowerShell starts, without waiting. True therefore means
            ' only that the launch did not throw.
            Shell("powershell """ & caminhoCompleto & """", AppWinStyle.MinimizedFocus)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False when the source file is missing. The new name must be a bare file name,
    ''' because RenameFile throws on one containing a path, which also gives False.
    ''' </summary>
    Public Function RenomearArquivo(ByVal diretorioArquivo As String, ByVal nomeArquivo As String, ByVal novoNomeArquivo As String) As Boolean

        Try
            Dim RenLógica As Boolean = True
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo)) Then
                My.Computer.FileSystem.RenameFile(My.Computer.FileSystem.CombinePath(diretorioArquivo, nomeArquivo), novoNomeArquivo)
            Else
                RenLógica = False
            End If
            Return RenLógica
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With arquivo set, copies that single file, overwriting any existing copy. Otherwise it
    ''' copies the whole tree, creating destino and skipping subfolders named exactly "bkp" or
    ''' "temp". A failed subfolder sets the result to False while the loop goes on. An exception at
    ''' this level returns False at once.
    ''' </summary>
    Public Function CopiarArquivos(ByVal origem As String, ByVal destino As String, Optional ByVal arquivo As String = Nothing) As Boolean
        Try
            Dim TerminouComsucesso As Boolean = True
            Dim diretorio As DirectoryInfo = New DirectoryInfo(origem)

            ' An empty string counts as Nothing here too.
            If arquivo <> Nothing Then
                Dim dir As New DirectoryInfo(destino)
                Dim orig As New DirectoryInfo(origem)
                My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.CombinePath(orig.FullName, arquivo), My.Computer.FileSystem.CombinePath(dir.FullName, arquivo), True)
            Else
                If Not (System.IO.Directory.Exists(destino)) Then
                    System.IO.Directory.CreateDirectory(destino)
                End If

                For Each arq As FileSystemInfo In diretorio.GetFileSystemInfos
                    Dim ArquivoDestino As String = Path.Combine(destino, arq.Name)

                    If TypeOf arq Is FileInfo Then
                        System.IO.File.Copy(arq.FullName, ArquivoDestino, True)
                    Else
                        ' The last path segment equals arq.Name, and the comparison is
                        ' case-sensitive, so "BKP" is still copied.
                        If ArquivoDestino.Split("\").Last <> "bkp" And ArquivoDestino.Split("\").Last <> "temp" Then
                            If Not CopiarArquivos(arq.FullName, ArquivoDestino) Then
                                TerminouComsucesso = False
                            End If
                        End If
                    End If
                Next
            End If

            Return TerminouComsucesso
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the file is missing or on an exception. A file without version
    ''' information can give Nothing.
    ''' </summary>
    Public Function ObterVersaoArquivo(ByVal caminho As String) As String

        Try
            Dim VersaoArquivo As String = String.Empty
            If File.Exists(caminho) Then
                VersaoArquivo = FileVersionInfo.GetVersionInfo(caminho).FileVersion
            End If
            Return VersaoArquivo
        Catch ex As Exception
            Return String.Empty

        End Try
    End Function

    ''' <summary>
    ''' Reads an appSettings key from the folder's Web.config through a mapped configuration file. A
    ''' missing file returns an empty string. A missing key makes Settings(chave) Nothing, so
    ''' reading Value throws and the catch also returns an empty string.
    ''' </summary>
    Public Function LerChaveAppSettingWebConfig(ByVal diretorioFisico As String, ByVal chave As String) As String
        Try
            Dim localWebConfig As String = String.Empty
            Dim valorRetorno As String = String.Empty
            ' Trim strips only forward slashes from the ends. The file name is then appended after
            ' a backslash.
            localWebConfig = diretorioFisico.Trim("/") & "\Web.config"
            If File.Exists(localWebConfig) Then

                'carrega o arquivo
                Dim configFile As ExeConfigurationFileMap = New ExeConfigurationFileMap()
                configFile.ExeConfigFilename = localWebConfig
                Dim config As System.Configuration.Configuration = ConfigurationManager.OpenMappedExeConfiguration(configFile, ConfigurationUserLevel.None)

                'recupera a section appSettings
                Dim appSettingsSection As AppSettingsSection = TryCast(config.GetSection("appSettings"), AppSettingsSection)

                'retorna o valor da chave
                valorRetorno = appSettingsSection.Settings(chave).Value
            End If
            Return valorRetorno
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

End Class
