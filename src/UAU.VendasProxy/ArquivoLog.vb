Option Compare Text
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Talledex.UAU.DAL

''' <summary>
''' Appends timestamped lines to one text file in the "LogProuau" folder under the application
''' server path, and rotates the file once it reaches the size limit.
''' </summary>
Public Class ArquivoLog
    Implements IDisposable

    Private NomeArquivoAtual As String = "LOGPROUAU.txt"
    Private PathServidor As String
    Private ArquivoInfo As FileInfo
    Private SessaoProcesso As String
    ''' <summary>
    ''' Recursion must stay allowed: Log holds the write lock while CriarNovoArquivo, after a
    ''' rotation, calls Log again to write the notice into the new file. A non-recursive lock
    ''' would throw on that nested entry.
    ''' </summary>
    Private cacheLock As New ReaderWriterLockSlim(LockRecursionPolicy.SupportsRecursion)
    Public database As Date = Nothing

    ''' <summary>
    ''' While database is Nothing this returns the clock. Once database is set, each call first
    ''' adds two minutes and then returns the result, so a value set to 10:00 yields 10:02, then
    ''' 10:04.
    ''' </summary>
    Private Function getGataHora() As Date

        If database = Nothing Then
            Return Now
        Else
            database = database.AddMinutes(2)
            Return database
        End If
    End Function

    ''' <summary>
    ''' The path is looked up with the connection string first, and with the principal web
    ''' server only if that lookup returns empty. CreateDirectory does nothing when the folder
    ''' already exists. Every failure is passed to the caller.
    ''' </summary>
    Sub New(Optional nomeArquivo As String = "LOGPROUAU.txt")
        NomeArquivoAtual = nomeArquivo
        Try
            PathServidor = Talledex.UAU.DAL.UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.ConnectionString)
            If PathServidor = "" Then
                PathServidor = Talledex.UAU.DAL.UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.PrincipalWebServer)
            End If
            PathServidor &= "\LogProuau"
            System.IO.Directory.CreateDirectory(PathServidor)
            ArquivoInfo = New FileInfo(CombinePath(PathServidor, nomeArquivo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function CaminhoCompletoArquivo() As String
        Return ArquivoInfo.FullName
    End Function

    ''' <summary>
    ''' A backslash is added only when path lacks one, so "C:\Logs" and "C:\Logs\" both give
    ''' "C:\Logs\a.txt". path must not be empty, because Substring(-1) throws.
    ''' </summary>
    Private Function CombinePath(ByVal path As String, ByVal nome As String) As String
        Dim x = path.Substring(path.Length - 1, 1)
        If x = "\" Then
            Return path & nome
        Else
            Return path & "\" & nome
        End If

    End Function

    ''' <summary>
    ''' Reads from the top and returns on the first marked line, so the earliest marker decides,
    ''' not the most severe one. A line holding both markers counts as erro. No marker, or three
    ''' failed attempts, gives sucesso. Only UnauthorizedAccessException leaves this method.
    ''' </summary>
    Friend Function PesquisarPorStatus() As StatusExecucaolog

        Dim numerotentativas = 1
        While numerotentativas <= 3
            Try

                Using fs = File.OpenRead(ArquivoInfo.FullName)
                    Using bs = New BufferedStream(fs)
                        Using sr = New StreamReader(bs, Encoding.Default)

                            Dim line = sr.ReadLine
                            Do While Not IsNothing(line)
                                If line.ToUpper.IndexOf("[ERRO]") >= 0 Then
                                    Return StatusExecucaolog.erro
                                End If

                                If line.ToUpper.IndexOf("[ATENCAO]") >= 0 Then
                                    Return StatusExecucaolog.atencao
                                End If
                                line = sr.ReadLine
                            Loop
                        End Using
                    End Using
                End Using
                Exit While
            Catch ex As IOException When numerotentativas < 3
                'Se o arquivo já estiver aberto ele lança uma exceção de IO tem que tratar pq o processo tem outro processo no servidor web escrevendo
            Catch ex As UnauthorizedAccessException
                'Se o IIS não tiver permissão de escrever na pasta do servidor de app ele lança essa exceção. Precisa lançar a exception pra fora.
                Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & ArquivoInfo.DirectoryName & "]")
            Catch ex As Exception
            End Try

            ' Attempts follow each other with no delay.
            numerotentativas += 1

        End While

        Return StatusExecucaolog.sucesso
    End Function

    ''' <summary>
    ''' Retorna o processo que está trabalhando
    ''' </summary>
    Private Function GetProcesso() As String
        Return Process.GetCurrentProcess.Id.ToString()
    End Function

    Private Function GetDateFormat() As String
        Return DateTime.Now.ToString("dd/MM/yyyy,HH:mm:ss")
    End Function

    ''' <summary>
    ''' Cria um novo arquivo de log caso o arquivo ultrapasse o tamanho limite
    ''' </summary>
    Private Sub CriarNovoArquivo()
        Try
            ' FileInfo caches Length, so it is rebuilt before every write to see the current
            ' size. A missing file is created empty first, because Length throws on a file
            ' that doesn't exist.
            ArquivoInfo = New FileInfo(CombinePath(PathServidor, NomeArquivoAtual))
            'se o arquivo não existir, cria ele
            If Not ArquivoInfo.Exists Then
                System.IO.File.WriteAllText(ArquivoInfo.FullName, String.Empty, System.Text.Encoding.Default)
                ArquivoInfo = New FileInfo(CombinePath(PathServidor, NomeArquivoAtual))
            End If

            ' The limit is 30000000 bytes, about 28.6 MiB.
            If ArquivoInfo.Length >= 30000000 Then
                ' The timestamp goes after the whole name, extension included: "LOGPROUAU.txt"
                ' becomes "LOGPROUAU.txtyyyyMMddHHmmss.txt". If that name already exists,
                ' File.Move throws IOException, which Log retries.
                Dim novoNomeArquivo = CombinePath(PathServidor, NomeArquivoAtual.Replace(NomeArquivoAtual, NomeArquivoAtual & getGataHora.ToString("yyyyMMddHHmmss") & ".txt"))
                File.Move(ArquivoInfo.FullName, novoNomeArquivo)
                ' After the move this points at a name that no longer exists. The nested Log
                ' call below creates it again.
                ArquivoInfo = New FileInfo(CombinePath(PathServidor, NomeArquivoAtual))

                'grava informação no arquivo novo sobre o paradeiro do log antigo
                Dim informacaoParaDentroDoAqruivoDeLog As New StringBuilder
                informacaoParaDentroDoAqruivoDeLog.AppendFormat("O arquivo de log do PROUAU ultrapassou o limite estabelecido pelo sistema UAU, criamos um novo arquivo de log. ")
                informacaoParaDentroDoAqruivoDeLog.AppendFormat("Caso queira, visualize o arquivo de log novo em: {0}", novoNomeArquivo)
                ' This runs with the write lock already held. Its own CriarNovoArquivo finds a
                ' new, small file, so it does not rotate again.
                Log(informacaoParaDentroDoAqruivoDeLog.ToString())
            End If
        Catch ex As UnauthorizedAccessException
            'Se o IIS não tiver permissão de escrever na pasta do servidor de app ele lança essa exceção. Precisa lançar a exception pra fora.
            Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & ArquivoInfo.DirectoryName & "]")
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Each call opens, appends and closes the file. An IOException is retried up to three
    ''' attempts. On the last attempt, and for any other exception except
    ''' UnauthorizedAccessException, the line is dropped without notice.
    ''' </summary>
    Public Sub Log(texto As String)
        Try

            Me.cacheLock.EnterWriteLock()

            Dim numerotentativas = 1
            While numerotentativas <= 3
                Try

                    CriarNovoArquivo()

                    Using sw As New StreamWriter(ArquivoInfo.FullName, True, Encoding.GetEncoding(1252))
                        If Not String.IsNullOrEmpty(Me.SessaoProcesso) Then
                            sw.WriteLine(SessaoProcesso)
                            Me.SessaoProcesso = String.Empty
                        End If
                        ' Line format is "dd/MM/yyyy HH:mm:ss , texto". LeitorLog reads the
                        ' first comma field as DataHoraLog.
                        sw.WriteLine(getGataHora.ToString("dd/MM/yyyy HH:mm:ss") & " , " & texto)
                    End Using
                    'em caso de erro ele não deixa de logar o proximo comando
                    Exit While

                Catch ex As IOException When numerotentativas < 3
                    'Se o arquivo já estiver aberto ele lança uma exceção de IO tem que tratar pq o processo tem outro processo no servidor web escrevendo
                Catch ex As UnauthorizedAccessException
                    'Se o IIS não tiver permissão de escrever na pasta do servidor de app ele lança essa exceção. Precisa lançar a exception pra fora.
                    Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & ArquivoInfo.DirectoryName & "]")
                Catch ex As Exception

                End Try

                numerotentativas += 1

            End While

        Finally

            Try
                ' ExitWriteLock throws when the lock was never entered. It is swallowed here
                ' so it does not replace the exception already in flight.
                Me.cacheLock.ExitWriteLock()
            Catch ex As Exception
            End Try

        End Try

    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Me.cacheLock.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub
#End Region

End Class
