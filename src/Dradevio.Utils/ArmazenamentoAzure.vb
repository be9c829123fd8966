' Stores, deletes, lists and downloads files as block blobs in Azure Storage, using the account
' name and key held in Conf. Every public operation first passes the caller's file through
' FormataPropriedadesArquivo, which splits its Url and Nome into a container name (the result's
' Url) and a blob path (the result's Nome). GetContainer then opens that container with a new
' client built from Conf. Conf must be assigned, by the constructor or the property, before any
' call, because GetStorageAccount reads it on every request. Exceptions are rethrown unchanged.
Imports System.IO
Imports Microsoft.WindowsAzure.Storage
Imports Microsoft.WindowsAzure.Storage.Auth
Imports Microsoft.WindowsAzure.Storage.Blob

Public Class ArmazenamentoAzure
    Implements IArmazenamento

    Public Property Conf As IConfArmazenamentoArquivo Implements IArmazenamento.Conf

    Public Sub New()

    End Sub

    Public Sub New(confArmazenamento As IConfArmazenamentoArquivo)
        Conf = confArmazenamento
    End Sub

    Private Function GetStorageAccount() As CloudStorageAccount
        Try
            Return GetStorageAccount(Conf.Conta, Conf.Senha)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetStorageAccount(nomeConta As String, senhaConta As String) As CloudStorageAccount

        Try
            Dim credentials As StorageCredentials = New StorageCredentials(nomeConta, senhaConta)
            ' The True argument selects HTTPS endpoints for the account.
            Dim storageClient As CloudStorageAccount = New CloudStorageAccount(credentials, True)

            Return storageClient
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function GetContainer(nomeContainer As String) As CloudBlobContainer
        Try
            Dim cloudBlob = GetStorageAccount().CreateCloudBlobClient()
            Dim container = cloudBlob.GetContainerReference(nomeContainer)

            ' Runs on every operation, including reads and deletes, so the first call with a new
            ' container name creates that container.
            container.CreateIfNotExists()

            Dim permission = container.GetPermissions()
            ' Containers with access Off are switched to Blob access, which allows anonymous reads
            ' of individual blobs but not anonymous listing of the container.
            If permission.PublicAccess = BlobContainerPublicAccessType.Off Then
                permission.PublicAccess = BlobContainerPublicAccessType.Blob

                container.SetPermissions(permission)
            End If

            Return container

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub ExcluirArquivo(listaArquivo As List(Of IArquivo)) Implements IArmazenamento.ExcluirArquivo
        Try
            For Each arquivo_loopVariable As IArquivo In listaArquivo
                Dim arquivo = arquivo_loopVariable
                Dim arquivoAlterado = New Arquivo
                ' The New Arquivo assigned above is discarded; only the formatted copy is used,
                ' with Url as the container and Nome as the blob path.
                arquivoAlterado = FormataPropriedadesArquivo(arquivo)

                Dim blobReference = GetContainer(arquivoAlterado.Url).GetBlockBlobReference(arquivoAlterado.Nome)

                ' A missing blob is ignored. If one item throws, the loop stops, and blobs deleted
                ' before it stay deleted.
                blobReference.DeleteIfExists()
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub ExcluirArquivo(arquivo As IArquivo) Implements IArmazenamento.ExcluirArquivo
        Try
            Dim arquivoAlterado = New Arquivo
            arquivoAlterado = FormataPropriedadesArquivo(arquivo)

            Dim blobReference = GetContainer(arquivoAlterado.Url).GetBlockBlobReference(arquivoAlterado.Nome)

            blobReference.DeleteIfExists()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub GravarArquivo(listaArquivo As List(Of IArquivo)) Implements IArmazenamento.GravarArquivo
        Try
            For Each arquivo_loopVariable As IArquivo In listaArquivo
                Dim arquivo = arquivo_loopVariable
                Dim arquivoAlterado = New Arquivo
                arquivoAlterado = FormataPropriedadesArquivo(arquivo)

                Dim blobReference As CloudBlockBlob = GetContainer(arquivoAlterado.Url).GetBlockBlobReference(arquivoAlterado.Nome)

                'As linhas abaixo são pra nao ficar zoando nos detalhes. O arquivo esta sendo aberto só para que possa ser subido para o servidorone foi salvo inicialmente
                Using fs As FileStream = File.Open(arquivo.Diretorio + "\" + arquivo.Nome, FileMode.Open)
                    ' The upload reads the local file at Diretorio\Nome of the caller's
                    ' unformatted object, while the blob name comes from the formatted Nome. Any
                    ' existing blob with that name is removed before its content is replaced.
                    blobReference.DeleteIfExists()
                    blobReference.UploadFromStream(fs)
                End Using
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub GravarArquivo(arquivo As IArquivo) Implements IArmazenamento.GravarArquivo
        Try
            Dim arquivoAlterado = New Arquivo
            arquivoAlterado = FormataPropriedadesArquivo(arquivo)

            Dim blobReference As CloudBlockBlob = GetContainer(arquivoAlterado.Url).GetBlockBlobReference(arquivoAlterado.Nome)

            'As linhas abaixo são pra nao ficar zoando nos detalhes. O arquivo esta sendo aberto só para que possa ser subido para o servidor One foi salvo inicialmente
            Using fs As FileStream = File.Open(arquivo.Diretorio + "\" + arquivo.Nome, FileMode.Open, FileAccess.ReadWrite)
                ' Unlike the list overload, this one passes FileAccess.ReadWrite explicitly, so
                ' the local file must be writable even though it is only read.
                blobReference.DeleteIfExists()
                blobReference.UploadFromStream(fs)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ListarArquivo(arquivo As IArquivo) As List(Of IArquivo) Implements IArmazenamento.ListarArquivo
        Try
            Dim arquivoAlterado = New Arquivo
            arquivoAlterado = FormataPropriedadesArquivo(arquivo)

            Dim container = GetContainer(arquivoAlterado.Url)

            Dim listaAzure As List(Of IArquivo) = New List(Of IArquivo)

            ' The flat listing returns every blob in the container and ignores the formatted Nome.
            ' Each entry gets the blob's full name, its absolute URI, its length as text, and the
            ' caller's Diretorio.
            For Each item As IListBlobItem In container.ListBlobs(useFlatBlobListing:=True)

                Dim arquivoAzure As New Arquivo With {
                        .Nome = (TryCast(item, CloudBlockBlob)).Name,
                        .Url = (TryCast(item, CloudBlockBlob)).Uri.AbsoluteUri,
                        .Diretorio = arquivoAlterado.Diretorio,
                        .Tamanho = CStr((TryCast(item, CloudBlockBlob)).Properties.Length)
                    }

                listaAzure.Add(arquivoAzure)
            Next

            Return listaAzure
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ListarArquivosBlob(arquivo As IArquivo) As List(Of IArquivo) Implements IArmazenamento.ListarArquivosBlob
        Try
            Dim arquivoAlterado = New Arquivo
            arquivoAlterado = FormataPropriedadesArquivo(arquivo)

            Dim container = GetContainer(arquivoAlterado.Url)

            Dim listaAzure As List(Of IArquivo) = New List(Of IArquivo)
            ' The formatted Nome is used as a prefix, and the hierarchical listing returns only
            ' direct children. Virtual directory entries are skipped on the next line.
            For Each item As IListBlobItem In container.ListBlobs(arquivoAlterado.Nome, useFlatBlobListing:=False)
                If Not TypeOf item Is CloudBlockBlob Then Continue For

                Dim arquivoAzure As New Arquivo With {
                        .Nome = (TryCast(item, CloudBlockBlob)).Name,
                        .Url = (TryCast(item, CloudBlockBlob)).Uri.AbsoluteUri,
                        .Diretorio = arquivoAlterado.Diretorio,
                        .Tamanho = CStr((TryCast(item, CloudBlockBlob)).Properties.Length)
                    }

                listaAzure.Add(arquivoAzure)
            Next

            Return listaAzure
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ObterArquivo(listaArquivo As List(Of IArquivo)) As List(Of IArquivo) Implements IArmazenamento.ObterArquivo
        Try
            Dim listaArquivoRetorno As New List(Of IArquivo)
            For Each arquivo_loopVariable As IArquivo In listaArquivo
                Dim arquivo = arquivo_loopVariable
                Dim arquivoAlterado = New Arquivo
                arquivoAlterado = FormataPropriedadesArquivo(arquivo)

                Dim blobReference As CloudBlockBlob = GetContainer(arquivoAlterado.Url).GetBlockBlobReference(arquivoAlterado.Nome)
                If blobReference.Exists() Then
                    ' VB array bounds are upper indexes, so Length - 1 gives exactly Length bytes.
                    ' For example, a 10-byte blob gives saida(9), which has 10 elements, and a
                    ' 0-byte blob gives an empty array.
                    Dim saida(CInt(blobReference.Properties.Length - 1)) As Byte
                    blobReference.DownloadToByteArray(saida, 0)

                    arquivo.bytes = saida
                    ' The caller's own object is filled and returned, with Nome cut to its last
                    ' segment, e.g. "docs/nf/a.pdf" becomes "a.pdf". Blobs that do not exist are
                    ' left out of the result.
                    Dim lista = Split(arquivo.Nome, "/")
                    arquivo.Nome = lista(lista.Count - 1)

                    listaArquivoRetorno.Add(arquivo)
                End If
            Next

            Return listaArquivoRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ObterArquivo(arquivo As IArquivo) As IArquivo Implements IArmazenamento.ObterArquivo
        Try
            Dim arquivoAlterado As New Arquivo
            arquivoAlterado = FormataPropriedadesArquivo(arquivo)

            Dim blobReference As CloudBlockBlob = GetContainer(arquivoAlterado.Url).GetBlockBlobReference(arquivoAlterado.Nome)
            If blobReference.Exists() Then
                Dim saida(CInt(blobReference.Properties.Length - 1)) As Byte
                blobReference.DownloadToByteArray(saida, 0)

                arquivo.bytes = saida
                Dim lista = Split(arquivo.Nome, "/")
                arquivo.Nome = lista(lista.Count - 1)

                Return arquivo
            End If
            ' Returned when the blob does not exist, so callers must check for Nothing.
            Return Nothing
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirDiretorio(arquivo As IArquivo) Implements IArmazenamento.ExcluirDiretorio

    End Sub

    Private Function FormataPropriedadesArquivo(arquivo As IArquivo) As Arquivo
        Try
            Dim newArquivo As New Arquivo

            '--- formata os atributos do objeto
            arquivo.Url = arquivo.Url.Replace("\", "/") 'formata a url
            ' The caller's Url has already been rewritten with forward slashes by the line above.
            ' Only a Url that starts with "http" takes this branch. An empty Url goes to the Else
            ' branch, where Substring(-1) throws.
            If arquivo.Url.IndexOf("http") = 0 Then
                'se tiver "http://" no campo URL retorna os outros dados do objeto sem formatção e faz o tratamento de remover o nome do arquivo do campo URL se existir
                'pois o arquivo será filtrado pelo campo NOME e não pela Url
                Dim URL = Strings.Split(Mid(arquivo.Url, InStr(arquivo.Url, "/")).Remove(0, 2), "/")
                newArquivo.bytes = arquivo.bytes
                newArquivo.Diretorio = arquivo.Diretorio
                newArquivo.Nome = arquivo.Nome
                newArquivo.Tamanho = arquivo.Tamanho
                newArquivo.Tipo = arquivo.Tipo
                newArquivo.Url = URL(1)
            Else
                'faz o tratamento nos dados que não tem "http://" 
                Dim lista = Strings.Split(arquivo.Url, "/")
                Dim url_tratada As String
                ' With a trailing slash, the text from the first "/" onward is followed by Nome,
                ' e.g. "Fotos/clientes/" and "a.png" give "/clientes/a.png".
                If (arquivo.Url.Substring(arquivo.Url.Count - 1) = "/") Then
                    url_tratada = Strings.Mid(arquivo.Url, InStr(arquivo.Url, "/")) + arquivo.Nome
                Else
                    ' Without a trailing slash, the first segment is stripped and "/" plus Nome is
                    ' appended, e.g. "Fotos/clientes" gives "/clientes/a.png", and "Fotos" alone
                    ' gives "/a.png".
                    url_tratada = arquivo.Url.Substring(lista(0).Length) + "/" + arquivo.Nome
                End If
                ' Drops the leading "/", so both examples above end as "clientes/a.png" or
                ' "a.png".
                If (InStr(1, url_tratada, "/") <> 0) Then
                    url_tratada = Strings.Mid(url_tratada, InStr(url_tratada, "/")).Remove(0, 1)
                End If
                newArquivo.bytes = arquivo.bytes
                newArquivo.Diretorio = arquivo.Diretorio
                newArquivo.Nome = url_tratada
                newArquivo.Tamanho = arquivo.Tamanho
                newArquivo.Tipo = arquivo.Tipo
                ' The first segment becomes the container name, lowercased because Azure container
                ' names must be lowercase, e.g. "Fotos" becomes "fotos".
                newArquivo.Url = lista(0).ToLower()

            End If
            Return newArquivo

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
