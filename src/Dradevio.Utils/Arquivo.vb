''' <summary>
''' Holds one file's bytes and path details as plain properties, and adds helpers that split a path
''' into folder and name, write bytes to disk, and pick a file from a list by name.
''' FormataValorChaveArquivo builds and returns a new Arquivo that has only Url and Nome filled in.
''' It does not read or change the instance it is called on. GravarArquivoNoDisco and
''' VerificaArquivoExiste also work only on their arguments, never on Me, so any instance can be
''' used to call them.
''' </summary>
Public Class Arquivo
    Implements IArquivo
    ''' <summary>
    ''' The backing fields are Protected, so subclasses can set them directly without going through
    ''' the properties. Tamanho is kept as text, not as a number.
    ''' </summary>
    Protected bytesValue As Byte()
    Protected diretorioValue As String
    Protected nomeValue As String
    Protected tamanhoValue As String
    Protected tipoValue As String
    Protected urlValue As String

    Property bytes As Byte() Implements IArquivo.bytes
        Get
            Return bytesValue
        End Get
        Set(ByVal value As Byte())
            bytesValue = value
        End Set
    End Property

    Property Diretorio As String Implements IArquivo.Diretorio
        Get
            Return diretorioValue
        End Get
        Set(ByVal value As String)
            diretorioValue = value
        End Set
    End Property

    Public Property Nome As String Implements IArquivo.Nome
        Get
            Return nomeValue
        End Get
        Set(ByVal value As String)
            nomeValue = value
        End Set
    End Property

    Property Tamanho As String Implements IArquivo.Tamanho
        Get
            Return tamanhoValue
        End Get
        Set(ByVal value As String)
            tamanhoValue = value
        End Set
    End Property

    Public Property Tipo As String Implements IArquivo.Tipo
        Get
            Return tipoValue
        End Get
        Set(ByVal value As String)
            tipoValue = value
        End Set
    End Property

    Public Property Url As String Implements IArquivo.Url
        Get
            Return urlValue
        End Get
        Set(ByVal value As String)
            urlValue = value
        End Set
    End Property

    Public Function FormataValorChaveArquivo(ByVal caminho As String) As IArquivo Implements IArquivo.FormataValorChaveArquivo
        Dim nomeArquivo() As String
        Dim Retorno As New Arquivo
        Try
            ' Any path containing ":\" takes this branch. The backward scan stops at the last ':'
            ' or '\' character, so "C:\dados\a.txt" stops at position 9, giving Url "C:\dados" and
            ' Nome "a.txt".
            If InStr(caminho, ":\") <> 0 Then
                Dim posicao As Integer = Len(caminho)

                While posicao >= 1
                    If (InStr(":\", Mid(caminho, posicao, 1)) <> 0) Then
                        Exit While
                    End If
                    posicao = posicao - 1
                End While

                ' In this branch Url leaves out the separator itself, while the other branch keeps
                ' it.
                Retorno.Url = Left(caminho, posicao - 1)
                Retorno.Nome = Right(caminho, caminho.Length - posicao)
            Else
                ' Forward slashes are converted first, so "pasta/sub/a.txt" gives Nome "a.txt" and
                ' Url "pasta\sub\", with the trailing separator kept. A path with no separator
                ' gives the whole string as Nome and an empty Url.
                caminho = caminho.Replace("/", "\")
                nomeArquivo = Split(caminho, "\")
                Retorno.Nome = nomeArquivo(nomeArquivo.Count - 1)
                Retorno.Url = Left(caminho, caminho.Count - Retorno.Nome.Count)
            End If

            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GravarArquivoNoDisco(ByVal pathArquivo As String, ByVal arquivo As Arquivo) Implements IArquivo.GravarArquivoNoDisco
        Try
            ' FileMode.Create creates the file or truncates an existing one, so any earlier
            ' contents are replaced. The bytes come from the arquivo argument, and a Nothing byte
            ' array fails at .Length.
            Using fs As New IO.FileStream(pathArquivo, IO.FileMode.Create)
                fs.Write(arquivo.bytes, 0, arquivo.bytes.Length)
                fs.Flush()
                fs.Close()
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Function VerificaArquivoExiste(ByVal arquivo As IArquivo, ByVal listaArquivoRetorno As List(Of IArquivo)) As IArquivo Implements IArquivo.VerificaArquivoExiste
        Dim arquivoRetorno As IArquivo = Nothing
        Try
            ' Each list element must be an Arquivo instance, because the loop variable is typed
            ' Arquivo. Names are trimmed in place to the part after the last "/", so every element
            ' visited before a match, or before the end of the list, is changed in the caller's
            ' list.
            For Each arquivoSplit As Arquivo In listaArquivoRetorno
                If InStr(arquivoSplit.Nome, "/") <> 0 Then
                    Dim partes() As String = Split(arquivoSplit.Nome, "/")
                    arquivoSplit.Nome = partes(partes.Count - 1)
                End If
                ' An empty or Nothing search name ends the loop on the first element and returns
                ' Nothing. An empty list also returns Nothing.
                If String.IsNullOrEmpty(arquivo.Nome) Then
                    arquivoRetorno = Nothing
                    Exit For
                ElseIf InStr(arquivoSplit.Nome.ToUpper, arquivo.Nome.ToUpper) <> 0 Then
                    arquivoRetorno = arquivoSplit
                    Exit For
                End If
            Next

            Return arquivoRetorno
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
