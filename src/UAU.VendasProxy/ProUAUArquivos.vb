' Appends numbered lines to a text log file kept in a folder returned by
' `UAUADODBUtil.BuscaCaminhoUAUBD`. The constructor resolves the path and builds a session header
' holding the process id and a timestamp. Each `EscreverMensagem` call first runs
' `CriarNovoArquivo`, which creates the file if it is missing and rolls it over once it reaches
' 30,000,000 bytes, and then appends the line. `Option Compare Text` makes string comparisons here
' case-insensitive.
Option Compare Text
Public Class ProUauArquivos
    Implements IDisposable

    Private NomeArquivo As String = "LOGPROUAU.txt"
    ''' <summary>
    ''' Written literally as the text `&lt;tab&gt;`, not as a tab character.
    ''' </summary>
    Private Const delimitadorLogProUAU As String = "<tab>"
    Private PathServidor As String
    Private ArquivoInfo As System.IO.FileInfo
    Private SessaoProcesso As String
    ''' <summary>
    ''' Per-instance counter, starting at 1 and padded to three digits in each written line.
    ''' </summary>
    Private NumeroLinha As Integer

    Public Sub New(Optional ByVal nomeArquivo As String = "LOGPROUAU.txt")
        Me.NomeArquivo = nomeArquivo
        Try
            Me.PathServidor = Talledex.UAU.DAL.UAUADODBUtil.BuscaCaminhoUAUBD(Talledex.UAU.DAL.UAUADODBUtil.connStringUtilizar.parcelas)
            Me.ArquivoInfo = New System.IO.FileInfo(CombinePath(Me.PathServidor, nomeArquivo))
            ' The header is written only once, before the first message of this instance.
            Me.SessaoProcesso = $"[{delimitadorLogProUAU} {GetProcesso()}-{DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")}]"
            Me.NumeroLinha = 1
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Function CaminhoCompletoArquivo() As String
        Return Me.ArquivoInfo.FullName
    End Function
    Private Function CombinePath(ByVal path As String, ByVal nome As String) As String
        ' Adds a backslash only when the path lacks one, e.g. `C:\Logs` plus `LOGPROUAU.txt` gives
        ' `C:\Logs\LOGPROUAU.txt`. An empty path makes `Substring` throw
        ' `ArgumentOutOfRangeException`.
        If path.Substring(path.Length - 1, 1) = "\" Then
            Return path & nome
        Else
            Return path & "\" & nome
        End If
    End Function
    Private Function GetProcesso() As String
        Return System.Diagnostics.Process.GetCurrentProcess.Id.ToString()
    End Function
    Private Function GetDateFormat() As String
        Return DateTime.Now.ToString("dd/MM/yyyy,HH:mm:ss")
    End Function
    Private Sub CriarNovoArquivo()
        Try
            Me.ArquivoInfo = New System.IO.FileInfo(CombinePath(Me.PathServidor, Me.NomeArquivo))
            If Not Me.ArquivoInfo.Exists Then
                System.IO.File.WriteAllText(Me.ArquivoInfo.FullName, String.Empty, System.Text.Encoding.Default)
                ' `FileInfo` caches file state, so it is rebuilt after the file is created so that
                ' `Length` below reads the new file.
                Me.ArquivoInfo = New System.IO.FileInfo(CombinePath(PathServidor, Me.NomeArquivo))
            End If

            'se o arquivo estiver com mais de 30Mb, renomear e criar um novo arquivo
            If Me.ArquivoInfo.Length >= 30000000 Then

                'nome do novo arquivo incluindo a data/time no path do servidor
                Dim NovoArquivo As String = CombinePath(PathServidor, NomeArquivo.Replace(NomeArquivo, NomeArquivo & DateTime.Now.ToString("yyyyMMddHHmmss") & ".txt"))

                'move o arquivo para nova localização
                System.IO.File.Move(Me.ArquivoInfo.FullName, NovoArquivo)

                'Cria a instância do arquivo para o PathServidor
                Me.ArquivoInfo = New System.IO.FileInfo(CombinePath(PathServidor, Me.NomeArquivo))

                ' By now the old file has been moved to a name of the form `NomeArquivo` +
                ' `yyyyMMddHHmmss` + `.txt` (for example `LOGPROUAU.txt` followed by the timestamp
                ' and `.txt`), and `ArquivoInfo` points at a file that does not yet exist.
                Dim texto As New Text.StringBuilder
                texto.AppendFormat("{0}O arquivo de log do PROUAU ultrapassou o limite estabelecido pelo sistema UAU, criamos um novo arquivo de log. ", delimitadorLogProUAU)
                texto.AppendFormat("Caso queira, visualize o arquivo de log novo em: {0}", NovoArquivo)
                ' This call re-enters `CriarNovoArquivo`, which creates the empty file, sees a
                ' length of 0 and skips the rollover, so the notice becomes the first line of the
                ' new file.
                Me.EscreverMensagem(texto.ToString())
            End If
        Catch ex As System.UnauthorizedAccessException
            ' Only access errors are wrapped, into a message naming the folder; any other
            ' exception is rethrown unchanged.
            Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & Me.ArquivoInfo.DirectoryName & "]")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub EscreverMensagem(ByVal texto As String)
        Try
            Me.CriarNovoArquivo()
            Using writer As New System.IO.StreamWriter(Me.ArquivoInfo.FullName, True, System.Text.Encoding.Default)
                ' Clearing the header after its first write keeps it to one occurrence per
                ' instance.
                If Not String.IsNullOrEmpty(Me.SessaoProcesso) Then
                    writer.WriteLine(Me.SessaoProcesso)
                    Me.SessaoProcesso = String.Empty
                End If
                ' The line format is `pid-dd/MM/yyyy,HH:mm:ss - NNN = texto`; `PadLeft` turns 7
                ' into `007`, while 1000 stays `1000`.
                writer.WriteLine(String.Format("{0}-{1} - {2} = {3}", GetProcesso(), GetDateFormat(), NumeroLinha.ToString.PadLeft(3, "0"), texto))
                NumeroLinha += 1
            End Using
        Catch ex As System.UnauthorizedAccessException
            Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & Me.ArquivoInfo.DirectoryName & "]")
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Private disposedValue As Boolean

    ''' <summary>
    ''' Only the disposed flag is set. The writer is opened and closed on each message, so no handle
    ''' outlives `EscreverMensagem`.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Visual Basic adicionou esse código para que o método Dispose seja chamado corretamente.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza no método Dispose(disposing As Boolean).
        Dispose(True)
    End Sub


End Class
