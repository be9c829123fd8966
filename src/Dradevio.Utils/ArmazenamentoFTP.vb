' Stores, lists, downloads and deletes files on an FTP server through FtpWebRequest, implementing
' IArmazenamento. Every operation builds its request through GetConexao, which joins Conf.Caminho
' with the item's Url and, unless a directory is being created or Nome is Nothing, "/" and Nome;
' the credentials come from Conf.Conta and Conf.Senha. Deletes first send SIZE and issue DELE only
' if the server does not answer 550 (ActionNotTakenFileUnavailable). Uploads and listings first
' send LIST to the same URI, and on 550 an upload issues MKD on Url and calls the upload again.
' Downloads buffer the whole RETR reply in memory and store the bytes and length on the IArquivo
' passed in.
Imports System.IO
Imports System.Net

Public Class ArmazenamentoFTP
    Implements IArmazenamento

    ''' <summary>
    ''' Read on every request for Caminho, Conta and Senha, so it must be set, through the
    ''' constructor or directly, before any operation is called.
    ''' </summary>
    Public Property Conf As IConfArmazenamentoArquivo Implements IArmazenamento.Conf
    ''' <summary>
    ''' Leaves Conf as Nothing; GetConexao dereferences Conf, so assign it before use.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal confArmazenamento As IConfArmazenamentoArquivo)
        Me.Conf = confArmazenamento
    End Sub

    Private Function GetConexao(ByVal arquivo As IArquivo, Optional ByVal criarDiretorio As Boolean = False) As FtpWebRequest
        Try

            Dim conexao As FtpWebRequest
            If criarDiretorio Then
                conexao = CType(WebRequest.Create(New Uri(Me.Conf.Caminho & arquivo.Url)), FtpWebRequest)
            Else
                If Not arquivo.Nome Is Nothing Then
                    conexao = CType(WebRequest.Create(New Uri(Me.Conf.Caminho & arquivo.Url & "/" & arquivo.Nome)), FtpWebRequest)
                Else
                    conexao = CType(WebRequest.Create(New Uri(Me.Conf.Caminho & arquivo.Url)), FtpWebRequest)
                End If
            End If
            conexao.Credentials = New NetworkCredential(Me.Conf.Conta, Me.Conf.Senha)

            ' With KeepAlive off the control connection closes after each request, so every check,
            ' SIZE and transfer opens its own session.
            conexao.KeepAlive = False

            ' Active mode: for data transfers the server connects back to this client instead of
            ' the client connecting to a server port.
            conexao.UsePassive = False

            ' Binary mode transfers bytes unchanged, with no line-ending translation.
            conexao.UseBinary = True

            ' Default of 30 seconds; the upload and download methods raise it to 7200000 ms (two
            ' hours) after this returns.
            conexao.Timeout = 30000

            Return conexao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Any successful reply to SIZE counts as the file existing; only a WebException carrying
    ''' status 550 yields False, and any other failure is rethrown to the caller.
    ''' </summary>
    Private Function VerificarSeArquivoFTPExiste(ByVal arquivo As IArquivo) As Boolean
        Try

            Dim conexao As FtpWebRequest = GetConexao(arquivo)

            conexao.Method = "SIZE"

            Dim response As FtpWebResponse = CType(conexao.GetResponse(), FtpWebResponse)


            Return True

        Catch ex As WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                Return False

            Else
                Throw
            End If
        End Try
    End Function

    ''' <summary>
    ''' Items are handled in list order; an exception on one stops the loop, so earlier deletions
    ''' stay done and later items are untouched. Absent files are skipped without error.
    ''' </summary>
    Public Sub ExcluirArquivo(ByVal listaArquivo As System.Collections.Generic.List(Of IArquivo)) Implements IArmazenamento.ExcluirArquivo
        Try
            For Each i As IArquivo In listaArquivo
                If VerificarSeArquivoFTPExiste(i) Then

                    Dim conexao As FtpWebRequest = GetConexao(i)

                    ' Set request method to delete file
                    conexao.Method = "DELE"

                    ' A DELE that fails here, after the SIZE check succeeded, surfaces as a
                    ' WebException from GetResponse.
                    Dim response As FtpWebResponse = conexao.GetResponse()

                    response.Close()
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same SIZE-then-DELE sequence for one item; nothing happens when SIZE gets 550.
    ''' </summary>
    Public Sub ExcluirArquivo(ByVal arquivo As IArquivo) Implements IArmazenamento.ExcluirArquivo
        Try

            If VerificarSeArquivoFTPExiste(arquivo) Then

                Dim conexao As FtpWebRequest = GetConexao(arquivo)

                ' Set request method to delete file
                conexao.Method = "DELE"

                Dim response As FtpWebResponse = conexao.GetResponse()

                response.Close()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each item the local file Diretorio\Nome is read wholly into a byte array and written to
    ''' a STOR request. When LIST on the target gets 550, the directory is created and the
    ''' single-item overload performs the upload for that item.
    ''' </summary>
    Public Sub GravarArquivo(ByVal listaArquivo As System.Collections.Generic.List(Of IArquivo)) Implements IArmazenamento.GravarArquivo
        Try

            For Each i As IArquivo In listaArquivo
                If VerificaDiretorio(i) Then

                    Dim conexao As FtpWebRequest = GetConexao(i)
                    ' Two hours, so large uploads are not cut off by the 30-second default set in
                    ' GetConexao.
                    conexao.Timeout = 7200000
                    ' Set request method to upload file
                    conexao.Method = "STOR"

                    ' The local source path is joined with a backslash, while the remote path uses
                    ' "/".
                    Using fileStream As FileStream = File.OpenRead(i.Diretorio & "\" & i.Nome)
                        ' Copy content of file to byte array.
                        Dim fileContent As Byte() = New Byte(fileStream.Length - 1) {}

                        ' The number of bytes actually read.
                        fileStream.Read(fileContent, 0, fileContent.Length)

                        fileStream.Close()

                        ' Write content of file to FTP request stream.
                        Dim strm As Stream = conexao.GetRequestStream()
                        strm.Write(fileContent, 0, fileContent.Length)
                        ' Closing the request stream ends the data sent for STOR; the Using block
                        ' then releases the local file.
                        strm.Close()
                    End Using
                Else
                    ' CriarDiretorio swallows every error and returns False, so when MKD fails the
                    ' item is skipped without an exception.
                    If CriarDiretorio(i) Then
                        'Grava o arquivo apos a criação do diretório.
                        GravarArquivo(i)
                    End If
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Single-item form of the upload: LIST check, STOR of the whole local file, or MKD followed by
    ''' another call to this method.
    ''' </summary>
    Public Sub GravarArquivo(ByVal arquivo As IArquivo) Implements IArmazenamento.GravarArquivo
        Try
            If VerificaDiretorio(arquivo) Then

                Dim conexao As FtpWebRequest = GetConexao(arquivo)
                conexao.Timeout = 7200000
                ' Set request method to upload file
                conexao.Method = "STOR"

                Using fileStream As FileStream = File.OpenRead(arquivo.Diretorio & "\" & arquivo.Nome)
                    ' Copy content of file to byte array.
                    Dim fileContent As Byte() = New Byte(fileStream.Length - 1) {}

                    ' The number of bytes actually read.
                    fileStream.Read(fileContent, 0, fileContent.Length)

                    fileStream.Close()

                    ' Write content of file to FTP request stream.
                    Dim strm As Stream = conexao.GetRequestStream()
                    strm.Write(fileContent, 0, fileContent.Length)
                    strm.Close()
                End Using
            Else
                ' The second call repeats the LIST check before uploading, now that MKD has
                ' succeeded.
                If CriarDiretorio(arquivo) Then
                    'Grava o arquivo apos a criação do diretório.
                    GravarArquivo(arquivo)
                End If

            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the LIST check, NLST returns one name per line; each name becomes an Arquivo with the
    ''' caller's Url, and its size comes from a separate SIZE request. Returns Nothing, not an empty
    ''' list, when the check or any later step gets 550.
    ''' </summary>
    Public Function ListarArquivo(ByVal arquivo As IArquivo) As System.Collections.Generic.List(Of IArquivo) Implements IArmazenamento.ListarArquivo
        Try

            If VerificaDiretorio(arquivo) Then

                Dim conexao As FtpWebRequest = GetConexao(arquivo)
                conexao.Method = "NLST"

                Dim resp As FtpWebResponse = CType(conexao.GetResponse(), FtpWebResponse)
                Dim reader As StreamReader = New StreamReader(resp.GetResponseStream())
                Dim line As String = reader.ReadLine()

                Dim listaArquivo As List(Of IArquivo) = New List(Of IArquivo)
                Dim resultado As Arquivo

                While line IsNot Nothing
                    ' Drops "." and ".." and any other name ending in a dot.
                    If Not line.EndsWith(".") Then
                        resultado = New Arquivo
                        resultado.Nome = line

                        resultado.Url = arquivo.Url

                        ' Because KeepAlive is off, each SIZE is a new connection: listing 10
                        ' files costs LIST, NLST and 10 SIZE requests, 12 in all.
                        conexao = Me.GetConexao(resultado, False)
                        conexao.Method = "SIZE"
                        resp = CType(conexao.GetResponse(), FtpWebResponse)

                        ' For a SIZE request, ContentLength carries the file size the server
                        ' reported.
                        resultado.Tamanho = resp.ContentLength

                        listaArquivo.Add(resultado)

                    End If
                    line = reader.ReadLine()
                End While
                reader.Close()
                resp.Close()

                Return listaArquivo
            Else
                Return Nothing
            End If
        Catch ex As WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            ' A 550 at any step, including the SIZE of one entry, discards the names gathered so
            ' far and makes the whole call return Nothing.
            If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                Return Nothing
            Else
                Throw
            End If
        End Try
    End Function

    ''' <summary>
    ''' Downloads each item with RETR, fills bytes and Tamanho on the same instances and returns
    ''' them in a new list in input order. There is no existence check, so a missing file raises a
    ''' WebException and stops the loop.
    ''' </summary>
    Public Function ObterArquivo(ByVal listaArquivo As System.Collections.Generic.List(Of IArquivo)) As System.Collections.Generic.List(Of IArquivo) Implements IArmazenamento.ObterArquivo
        Try

            Dim retorno As New List(Of IArquivo)
            For Each i As IArquivo In listaArquivo
                Dim request As FtpWebRequest = GetConexao(i)
                request.Timeout = 7200000
                request.Method = "RETR"

                Dim response As FtpWebResponse = request.GetResponse()

                Dim memoryStream As MemoryStream

                Using stream As Stream = response.GetResponseStream()
                    ' The buffer for the downloaded data.
                    memoryStream = New MemoryStream()
                    ' Data is copied in 1024-byte chunks into the MemoryStream.
                    Dim buffer As Byte() = New Byte(1023) {}

                    ' The number of bytes actually read.
                    Dim count As Integer = 0

                    ' Read returns 0 at the end of the stream, and a Write of 0 bytes adds
                    ' nothing: 2500 bytes arrive as reads of 1024, 1024, 452 and 0.
                    Do
                        count = stream.Read(buffer, 0, buffer.Length)
                        memoryStream.Write(buffer, 0, count)
                    Loop While count > 0

                End Using
                ' Rewinds so the copy below starts at the first byte rather than at the end left
                ' by the writes.
                memoryStream.Seek(0, SeekOrigin.Begin)
                ' VB array bounds are upper indexes, so Length 2500 gives indexes 0 through 2499.
                Dim fileContent As Byte() = New Byte(memoryStream.Length - 1) {}
                memoryStream.Read(fileContent, 0, memoryStream.Length)

                i.bytes = fileContent
                i.Tamanho = memoryStream.Length
                retorno.Add(i)

            Next

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Single-item RETR download with the same chunked buffering; returns the instance it was
    ''' given, with bytes and Tamanho set.
    ''' </summary>
    Public Function ObterArquivo(ByVal arquivo As IArquivo) As IArquivo Implements IArmazenamento.ObterArquivo
        Try
            Dim request As FtpWebRequest = GetConexao(arquivo)
            request.Timeout = 7200000
            request.Method = "RETR"
            Dim response As FtpWebResponse = request.GetResponse()

            Dim memoryStream As MemoryStream

            Using stream As Stream = response.GetResponseStream()
                ' The buffer for the downloaded data.
                memoryStream = New MemoryStream()
                Dim buffer As Byte() = New Byte(1023) {}

                ' The number of bytes actually read.
                Dim count As Integer = 0

                Do
                    count = stream.Read(buffer, 0, buffer.Length)
                    memoryStream.Write(buffer, 0, count)
                Loop While count > 0

            End Using
            memoryStream.Seek(0, SeekOrigin.Begin)
            Dim fileContent As Byte() = New Byte(memoryStream.Length - 1) {}
            memoryStream.Read(fileContent, 0, memoryStream.Length)

            arquivo.bytes = fileContent
            arquivo.Tamanho = memoryStream.Length

            Return arquivo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends RMD to Url/Nome, or to Url when Nome is Nothing, with no existence check, so a server
    ''' refusal propagates as a WebException.
    ''' </summary>
    Public Sub ExcluirDiretorio(ByVal arquivo As IArquivo) Implements IArmazenamento.ExcluirDiretorio
        Try

            Dim conexao As FtpWebRequest = GetConexao(arquivo)

            ' Set request method to delete directory
            conexao.Method = "RMD"

            Dim response As FtpWebResponse = conexao.GetResponse()

            response.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Any successful LIST reply counts as existing; only status 550 gives False, and other
    ''' failures are rethrown.
    ''' </summary>
    Private Function VerificaDiretorio(ByVal arquivo As IArquivo) As Boolean
        Try
            Dim conexao As FtpWebRequest = GetConexao(arquivo)


            ' Set request method to identify if directory exist or not
            conexao.Method = "LIST"

            Dim response As FtpWebResponse = conexao.GetResponse()

            ' File or directory exists.
            response.Close()
            Return True
        Catch ex As WebException
            Dim response As FtpWebResponse = CType(ex.Response, FtpWebResponse)
            If FtpStatusCode.ActionNotTakenFileUnavailable = response.StatusCode Then
                ' File or directory does not exist.
                Return False
            Else
                Throw
            End If
        End Try
    End Function

    ''' <summary>
    ''' MKD goes to Url without Nome; any exception, including the 550 described below, gives False
    ''' instead of propagating.
    ''' </summary>
    Private Function CriarDiretorio(ByVal arquivo As IArquivo) As Boolean
        ' FTP 550 status code is used to indicate error while trying to create
        ' the directory which already exist, handle this error with WebException
        Try
            Dim conexao As FtpWebRequest = GetConexao(arquivo, True)

            ' Set request method to create directory
            conexao.Method = "MKD"

            Dim response As FtpWebResponse = conexao.GetResponse()

            response.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function ListarArquivosBlob(arquivo As IArquivo) As System.Collections.Generic.List(Of IArquivo) Implements IArmazenamento.ListarArquivosBlob
        Throw New NotImplementedException()
    End Function
End Class
