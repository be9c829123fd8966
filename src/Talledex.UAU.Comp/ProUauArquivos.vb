' Appends numbered text lines to a log file in a server folder whose path comes from
' UAUADODBUtil.BuscaCaminhoUAUBD. Before each EscreverMensagem write, CriarNovoArquivo makes sure
' the file exists. Once the file reaches 30,000,000 bytes it is renamed, and a notice naming the
' renamed file starts the new file. The first line an instance writes is a session header with the
' process id and start time. After that, each line gets the process id, a timestamp and a counter
' that is kept per instance.
Imports Talledex.UAU.DAL

Public Class ProUauArquivos : Implements IDisposable

    Dim NomeArquivoLog As String = "LOGPROUAU.txt"
    ''' <summary>
    ''' This literal text, not a tab character, marks the session header and the rotation notice.
    ''' </summary>
    Private Const delimitadorLogProUAU As String = "<tab>"
    Dim PathServidor As String
    Private ArquivoInfo As IO.FileInfo
    Private SessaoProcesso As String
    Private NumeroLinha As Integer

    ''' <summary>
    ''' The path lookup runs at construction, so a failure there surfaces from New. No file is
    ''' touched until the first message is written.
    ''' </summary>
    Sub New(Optional nomeArquivo As String = "LOGPROUAU.txt")
        Me.NomeArquivoLog = nomeArquivo
        Try
            PathServidor = UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.ConnStringVSFiltro)
            ArquivoInfo = New IO.FileInfo(CombinePath(PathServidor, nomeArquivo))
            'Esta sessão será escrita logo antes do valor do processo
            SessaoProcesso = String.Format("[{0} {1}-{2}]", delimitadorLogProUAU, GetProcesso, Date.Now.ToString("dd/MM/yyyy HH:mm:ss"))
            NumeroLinha = 1
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Function CaminhoCompletoArquivo() As String
        Return ArquivoInfo.FullName
    End Function

    ''' <summary>
    ''' Adds a backslash only when the folder path lacks a trailing one, so "C:\Logs" and "C:\Logs\"
    ''' both give "C:\Logs\name".
    ''' </summary>
    Private Function CombinePath(path As String, nome As String) As String
        If path.Substring(path.Length - 1, 1) = "\" Then
            Return path & nome
        Else
            Return path & "\" & nome
        End If
    End Function

    Private Function GetProcesso() As String
        Return Process.GetCurrentProcess.Id.ToString
    End Function

    Private Function GetDateFormat() As String
        Return Date.Now.ToString("dd/MM/yyyy,HH:mm:ss")
    End Function

    Private Sub CriarNovoArquivo()
        Try
            ArquivoInfo = New IO.FileInfo(CombinePath(PathServidor, NomeArquivoLog))
            If Not ArquivoInfo.Exists Then
                IO.File.WriteAllText(ArquivoInfo.FullName, String.Empty, System.Text.Encoding.ASCII)
                ' A new FileInfo is taken so that Exists and Length describe the file just created
                ' and not the earlier state.
                ArquivoInfo = New IO.FileInfo(CombinePath(PathServidor, NomeArquivoLog))
            End If

            'TOLERÂNCIA PARA O TAMANHO DO ARQUIVO DO UAU.
            If ArquivoInfo.Length >= 30000000 Then

                ' The renamed file is the full log name followed by a yyyyMMddHHmmss stamp and
                ' ".txt", so "LOGPROUAU.txt" becomes "LOGPROUAU.txt" plus the stamp plus ".txt".
                Dim novoNomeArquivo As String = CombinePath(PathServidor, NomeArquivoLog.Replace(NomeArquivoLog, NomeArquivoLog + Date.Now.ToString("yyyyMMddHHmmss") + ".txt"))
                IO.File.Move(ArquivoInfo.FullName, novoNomeArquivo)
                'ARRUMAMOS ESSA VARIÁVEL POIS ALTEROMOS SEU NOME
                ArquivoInfo = New IO.FileInfo(CombinePath(PathServidor, NomeArquivoLog))

                Dim textoMsgLog As New System.Text.StringBuilder
                textoMsgLog.AppendFormat("{0}O arquivo de log do PROUAU ultrapassou o limite estabelecido pelo sistema UAU, criamos um novo arquivo de log. ", delimitadorLogProUAU)
                textoMsgLog.AppendFormat("Caso queira, visualize o arquivo de log novo em: {0}", novoNomeArquivo)

                ' This re-enters EscreverMensagem. The inner call finds no file, creates an empty
                ' one, which is under the limit, and writes the notice. The outer call then writes
                ' its own message after it.
                EscreverMensagem(textoMsgLog.ToString)
            End If

        Catch exAcesso As UnauthorizedAccessException
            ' Access errors are rethrown as a plain Exception naming the folder, so callers lose
            ' the original exception type.
            Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & ArquivoInfo.DirectoryName & "]")
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub EscreverMensagem(texto As String)
        Try
            'Esta rotina verificará se já existe uma estrutura de arquivo apropriada 
            'para ser utilizada, caso contrário criará um.
            CriarNovoArquivo()
            'TERMINO DA VERIFICAÇÃO

            'Agora temos o arquivo configurado para o padrão de log que queremos
            'Agora vamos escrever no arquivo a mensagem.
            Using sWriter As New IO.StreamWriter(ArquivoInfo.FullName, True, System.Text.Encoding.ASCII)
                'Escreve dados do processo somente na primeira chamada.
                If Not String.IsNullOrEmpty(SessaoProcesso) Then
                    sWriter.WriteLine(SessaoProcesso)
                    ' Clearing the header means only the first line each instance writes carries
                    ' it.
                    SessaoProcesso = String.Empty
                End If

                ' The counter is padded to three digits, so 7 is written as "007", while 1000 and
                ' above keep all their digits.
                sWriter.WriteLine(String.Format("{0}-{1} - {2} = {3}", GetProcesso, GetDateFormat, NumeroLinha.ToString.PadLeft(3, "0"), texto))
                NumeroLinha += 1
            End Using
        Catch exAcesso As UnauthorizedAccessException
            Throw New Exception("Usuário não tem permissão de escrita e/ou leitura na pasta [" & ArquivoInfo.DirectoryName & "]")
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean    'To detect redundant calls

    ''' <summary>
    ''' The writer is opened and closed inside each EscreverMensagem, so no file handle is held
    ''' between calls and Dispose has nothing to release; it only sets the flag.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#End Region

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
