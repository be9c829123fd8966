' Implements the same storage contract on the local file system, treating Url as the stored folder
' and Diretorio as the folder of a source file. Writes copy Diretorio\Nome to Url\Nome after
' creating the folder, reads load the bytes from Url\Nome through WebClient.DownloadData, and
' listings turn FileInfo entries into Arquivo objects. Beyond the interface it offers copying by
' path lists, recursive enumeration of folders and files, a write-access probe and drive-name
' checks. Conf is kept for the interface, but none of the methods shown reads it.
Imports System.IO
Imports System.ComponentModel
Imports System.Net

Public Class ArmazenamentoSistemaArquivo
    Implements IArmazenamento

    ''' <summary>
    ''' The values equal the SearchOption members, so an Opcoes can be passed straight to GetFiles,
    ''' as the second ListarArquivo overload does.
    ''' </summary>
    Public Enum Opcoes
        DiretorioDeTopo = SearchOption.TopDirectoryOnly
        TodosDiretorios = SearchOption.AllDirectories
    End Enum

    ''' <summary>
    ''' Required by IArmazenamento; no method in this class reads it.
    ''' </summary>
    Public Property Conf As IConfArmazenamentoArquivo Implements IArmazenamento.Conf
    Public Sub New()

    End Sub

    Public Sub New(ByVal confArmazenamento As IConfArmazenamentoArquivo)
        Me.Conf = confArmazenamento
    End Sub

    ''' <summary>
    ''' Builds each path from Diretorio and Nome joined with "/"; absent files are skipped, and the
    ''' first exception stops the loop with earlier deletions kept.
    ''' </summary>
    Public Sub ExcluirArquivo(ByVal listaArquivo As System.Collections.Generic.List(Of IArquivo)) Implements IArmazenamento.ExcluirArquivo
        Try
            For Each i As IArquivo In listaArquivo
                If File.Exists(i.Diretorio & "/" & i.Nome) Then
                    File.Delete(i.Diretorio & "/" & i.Nome)
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the list overload, this takes the folder from Url and joins with a backslash; nothing
    ''' happens when the file is absent.
    ''' </summary>
    Public Sub ExcluirArquivo(ByVal arquivo As IArquivo) Implements IArmazenamento.ExcluirArquivo
        Try
            If File.Exists(arquivo.Url & "\" & arquivo.Nome) Then
                File.Delete(arquivo.Url & "\" & arquivo.Nome)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each item, creates the Url folder when absent, then copies Diretorio\Nome to Url\Nome,
    ''' overwriting an existing copy.
    ''' </summary>
    Public Sub GravarArquivo(ByVal listaArquivo As System.Collections.Generic.List(Of IArquivo)) Implements IArmazenamento.GravarArquivo
        Try
            Dim dirInfo As DirectoryInfo
            For Each i As IArquivo In listaArquivo
                ' DirectoryInfo.Create also creates any missing parent folders.
                dirInfo = New DirectoryInfo(i.Url)

                If Not dirInfo.Exists Then
                    dirInfo.Create()
                End If

                '# Copy file
                File.Copy(i.Diretorio & "\" & i.Nome, i.Url & "\" & i.Nome, True)
            Next
        Catch wex As HttpListenerException
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Single-item form: ensures the Url folder exists, then copies the source file into it with
    ''' overwrite.
    ''' </summary>
    Public Sub GravarArquivo(ByVal arquivo As IArquivo) Implements IArmazenamento.GravarArquivo
        Try
            Dim dirInfo As New DirectoryInfo(arquivo.Url)
            If Not dirInfo.Exists Then
                dirInfo.Create()
            End If
            '# Copy file
            File.Copy(arquivo.Diretorio & "\" & arquivo.Nome, arquivo.Url & "\" & arquivo.Nome, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes from arquivo.bytes instead of a source file, into caminhoPadrao under the file-name
    ''' part of Nome: Nome "sub\a.txt" is written as caminhoPadrao\a.txt. The folder is created even
    ''' when bytes is Nothing, in which case no file is written.
    ''' </summary>
    Public Sub GravarArquivo(ByVal arquivo As IArquivo, ByVal caminhoPadrao As String, ByVal substituir As Boolean)
        Try
            Dim dirInfo As New DirectoryInfo(caminhoPadrao)
            If Not dirInfo.Exists Then
                dirInfo.Create()
            End If

            Dim stream As MemoryStream
            If Not arquivo.bytes Is Nothing Then
                stream = New MemoryStream(arquivo.bytes)

                '#Copiar arquivo
                Dim sDestino As String = Path.Combine(dirInfo.FullName, Path.GetFileName(arquivo.Nome))
                ' An existing destination is deleted when substituir is True; otherwise the method
                ' returns and leaves that file as it is.
                If System.IO.File.Exists(sDestino) Then
                    If substituir Then
                        System.IO.File.Delete(sDestino)
                    Else
                        Exit Sub
                    End If
                End If

                ' FileMode.Create makes a new file, and CopyTo writes the bytes from the start of
                ' the MemoryStream.
                Using fs = New FileStream(sDestino, FileMode.Create)
                    stream.CopyTo(fs)
                    stream.Close()
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates the Url folder when absent, so a missing folder yields an empty list instead of an
    ''' error. Only top-level files are listed; Tipo is the extension with its dot, such as ".pdf",
    ''' and Url is the full folder path.
    ''' </summary>
    Public Function ListarArquivo(ByVal arquivo As IArquivo) As System.Collections.Generic.List(Of IArquivo) Implements IArmazenamento.ListarArquivo

        Try
            Dim dirInfo As New DirectoryInfo(arquivo.Url)
            If Not dirInfo.Exists Then
                dirInfo.Create()
            End If
            Dim filesInfo As FileInfo() = dirInfo.GetFiles()
            Dim listaArquivo As New List(Of IArquivo)
            Dim resultado As Arquivo
            For Each file As FileInfo In filesInfo
                resultado = New Arquivo
                resultado.Nome = file.Name
                resultado.Tamanho = file.Length
                resultado.Tipo = file.Extension
                resultado.Url = file.Directory.FullName
                listaArquivo.Add(resultado)
            Next
            Return listaArquivo
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ListarArquivo(ByVal arquivo As IArquivo, ByVal opcao As Opcoes) As System.Collections.Generic.List(Of IArquivo)

        Try
            Dim listaArquivo As New List(Of IArquivo)
            If (System.IO.Directory.Exists(arquivo.Url)) Then
                Dim dirInfo As New DirectoryInfo(arquivo.Url)
                Dim resultado As Arquivo

                For Each file As FileInfo In dirInfo.GetFiles("*", opcao)
                    resultado = New Arquivo
                    resultado.Nome = file.Name
                    resultado.Tamanho = file.Length
                    resultado.Tipo = file.Extension
                    resultado.Url = file.Directory.FullName
                    listaArquivo.Add(resultado)
                Next
            End If
            Return listaArquivo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' One WebClient serves the whole list; an item is left out of the result, not failed, when
    ''' IsBusy is True. The path Url\Nome is parsed as a Uri, so an absolute local path becomes a
    ''' file URI that WebClient reads from disk.
    ''' </summary>
    Public Function ObterArquivo(ByVal listaArquivo As System.Collections.Generic.List(Of IArquivo)) As System.Collections.Generic.List(Of IArquivo) Implements IArmazenamento.ObterArquivo
        Try
            Using webClient As New WebClient
            Dim retorno As New List(Of IArquivo)
            For Each i As IArquivo In listaArquivo
                If Not webClient.IsBusy Then
                    i.bytes = webClient.DownloadData(New Uri(i.Url & "\" & i.Nome, UriKind.RelativeOrAbsolute))
                    retorno.Add(i)
                End If
            Next
            Return retorno
            End Using

        Catch wx As HttpListenerException
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the bytes only when Url\Nome exists; otherwise the instance is returned with bytes
    ''' unchanged. Tamanho is not set here.
    ''' </summary>
    Public Function ObterArquivo(ByVal arquivo As IArquivo) As IArquivo Implements IArmazenamento.ObterArquivo
        Try
            Using webClient As New WebClient

            If Not webClient.IsBusy Then
                If File.Exists(arquivo.Url & "\" & arquivo.Nome) Then
                    arquivo.bytes = webClient.DownloadData(New Uri(arquivo.Url & "\" & arquivo.Nome, UriKind.RelativeOrAbsolute))
                End If
            End If
            Return arquivo
            End Using
        Catch wx As HttpListenerException
            Throw
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the folder together with all of its files and subfolders; a missing folder is
    ''' ignored.
    ''' </summary>
    Public Sub ExcluirDiretorio(ByVal arquivo As IArquivo) Implements IArmazenamento.ExcluirDiretorio
        Try
            If Directory.Exists(arquivo.Url) Then
                Directory.Delete(arquivo.Url, True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ListarArquivosBlob(ByVal arquivo As IArquivo) As System.Collections.Generic.List(Of IArquivo) Implements IArmazenamento.ListarArquivosBlob
        Throw New NotImplementedException()
    End Function

    ''' <summary>
    ''' Copies the source file with overwrite and leaves the source in place. Returns False when a
    ''' file already sits at arquivoDestino; when arquivoOrigem is not an existing file, a folder is
    ''' created at arquivoDestino instead and True is returned. Every exception gives False.
    ''' </summary>
    Public Function MoverArquivos(ByVal arquivoOrigem As String, ByVal arquivoDestino As String) As Boolean
        Try
            If File.Exists(arquivoDestino) Then
                Return False
            Else
                ' Se não for arquivo e não existir o diretório de destino, cria destino
                If Not IsArquivo(arquivoOrigem) And Not Directory.Exists(arquivoDestino) Then
                    Directory.CreateDirectory(arquivoDestino)
                End If

                ' Se for arquivo, copia arquivo.
                If IsArquivo(arquivoOrigem) Then File.Copy(arquivoOrigem, arquivoDestino, True)

                Return True
            End If
        Catch ex As Win32Exception
            Return False
        Catch ex As IOException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each path is plain concatenation with no separator added: caminhoOrigem "C:\in\" and Item
    ''' "a\b.txt" give C:\in\a\b.txt. The destination's parent folder is created, and items that are
    ''' not existing files are skipped.
    ''' </summary>
    Public Function MoverArquivos(ByVal listaDearquivosOrigem As List(Of String), ByVal caminhoOrigem As String, ByVal caminhoDestino As String) As Boolean
        Try

            ' An empty list or empty destination gives False without touching the disk; an
            ' exception mid-loop also gives False, keeping the copies already made.
            If (listaDearquivosOrigem.Count > 0 And Not String.IsNullOrEmpty(caminhoDestino)) Then
                For Each Item As String In listaDearquivosOrigem
                    Dim arquivoOrigem As String = caminhoOrigem + Item
                    Dim arquivoDestino As String = caminhoDestino + Item

                    If Not Directory.Exists(Path.GetDirectoryName(arquivoDestino)) Then
                        Directory.CreateDirectory(Path.GetDirectoryName(arquivoDestino))
                    End If

                    If IsArquivo(arquivoOrigem) Then File.Copy(arquivoOrigem, arquivoDestino, True)
                Next
                Return True
            End If
            Return False
        Catch ex As Win32Exception
            Return False
        Catch ex As IOException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns every subfolder at any depth, or Nothing when the folder is missing or any part of
    ''' the tree denies access.
    ''' </summary>
    Public Function RetornaDiretorios(diretorio As String) As IO.DirectoryInfo()
        Try
            Dim dirsInfo As IO.DirectoryInfo()
            Dim dir As New IO.DirectoryInfo(diretorio)
            If dir.Exists Then
                dirsInfo = dir.GetDirectories("*", SearchOption.AllDirectories)
                Return dirsInfo
            Else
                Return Nothing
            End If
        Catch ex As UnauthorizedAccessException
            Return Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns every file at any depth, or Nothing when the folder is missing; access errors
    ''' propagate.
    ''' </summary>
    Public Function RetornaArquivos(diretorio As String) As IO.FileInfo()
        Try
            Dim filesInfo As IO.FileInfo()
            Dim dir As New IO.DirectoryInfo(diretorio)
            If dir.Exists Then
                filesInfo = dir.GetFiles("*", SearchOption.AllDirectories)
                Return filesInfo
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Probes write access by creating a randomly named file with a one-byte buffer and
    ''' DeleteOnClose, so it is removed when the Using block ends. A missing folder or lack of
    ''' permission gives False, or rethrows when lancarExcessao is True.
    ''' </summary>
    Public Function VerificaAcessoAoDiretorio(pasta As String, Optional lancarExcessao As Boolean = False) As Boolean
        Try
            ' Tenta criar um arquivo temporário para verificar o acesso a escrita no diretório informado
            Using fs = System.IO.File.Create(System.IO.Path.Combine(pasta, System.IO.Path.GetRandomFileName()), 1, System.IO.FileOptions.DeleteOnClose)
            End Using
            Return True
        Catch ex As Exception
            If lancarExcessao Then
                Throw
            Else
                Return False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing path; a folder path also gives Nothing, since FileInfo.Exists
    ''' is False for directories.
    ''' </summary>
    Public Function RetornaInfoArquivo(diretorio As String) As System.IO.FileInfo
        Try
            Dim fileInfo As IO.FileInfo
            fileInfo = New IO.FileInfo(diretorio)
            If fileInfo.Exists Then
                Return fileInfo
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the DirectoryInfo whether or not the folder exists, so callers must check Exists.
    ''' </summary>
    Public Function RetornaInfoDiretorio(diretorio As String) As IO.DirectoryInfo
        Try
            Dim dirInfo As New IO.DirectoryInfo(diretorio)
            Return dirInfo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False for missing paths and for folders, since File.Exists is False for both.
    ''' </summary>
    Public Function IsArquivo(caminho As String) As Boolean
        '   Valida se o caminho repassado é um arquivo
        If System.IO.File.Exists(caminho) Then
            'Arquivo existe, verificar se é um arquivo mesmo
            Dim atributos As System.IO.FileAttributes = System.IO.File.GetAttributes(caminho)
            Return Not atributos.HasFlag(System.IO.FileAttributes.Directory)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Valida se o valor indicado é uma unidade de disco
    ''' </summary>
    ''' <param name="valor">Valor a ser validado</param>
    ''' <returns>True-Sim; False-Não</returns>
    ''' <remarks>O valor deve conter uma letra maiúscula seguido de dois pontos. Exemplo: C:</remarks>
    Public Function IsDrive(valor As String) As Boolean
        ' Case-sensitive comparison with each name GetLogicalDrives returns, such as "C:\", with or without the trailing separator.
        Dim listaDrive = System.IO.Directory.GetLogicalDrives()
        For Each drive In listaDrive
            ' For example, on Windows "C:" matches "C:\" through the second comparison, while "c:"
            ' matches nothing.
            If drive.Equals(valor) OrElse drive.Equals(valor & Path.DirectorySeparatorChar) Then Return True
        Next
        Return False
    End Function

    Public Function ExisteArquivo(caminhoArquivo As String) As Boolean
        Try
            Return System.IO.File.Exists(caminhoArquivo)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
