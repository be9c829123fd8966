' Reads the summary log logprouau.txt in the LogProuau folder and turns each comma-separated line
' into an ILogExecucaoTarefa, merging lines that share a key so a task's start and end become one
' entry. CarregarListaLogs returns those entries. CarregarLogDetalhes returns the text of a task's
' detail file named by its key, refusing paths that resolve outside the folder. Option Compare
' Text makes the string comparisons below ignore case.
Option Compare Text
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Text
Imports Talledex.UAU.DAL


Public Class LeitorLog
    Dim PathServidor As String
    Dim PathArquivo As String

    Sub New()
        ' The folder comes from the DAL lookup on the main connection, with the web-server
        ' connection as the fallback when that answer is empty, the same choice ArquivoLog makes,
        ' so readers and writers share LogProuau.
        PathServidor = Talledex.UAU.DAL.UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.ConnectionString)
        If PathServidor = "" Then
            PathServidor = Talledex.UAU.DAL.UAUADODBUtil.BuscaCaminhoUAUBD(UAUADODBUtil.connStringUtilizar.PrincipalWebServer)
        End If
        PathServidor &= "\LogProuau"
        PathArquivo = PathServidor & "\logprouau.txt"
    End Sub

    Public Function CarregarListaLogs(Of T As {Class, ILogExecucaoTarefa})() As List(Of T)

        Return Me.LerARquivoThread(Of T)()
    End Function

    Public Function CarregarLogDetalhes(chave As String) As String
        Try
            ' The base gets exactly one trailing backslash so that the prefix test rejects sibling
            ' folders. With base C:\x\LogProuau\, the key "..\LogProuauOld\a" resolves to
            ' C:\x\LogProuauOld\a.txt and fails StartsWith.
            Dim caminhoBase = Path.GetFullPath(PathServidor).TrimEnd("\"c) & "\"
            Dim caminhoArquivo = Path.GetFullPath(String.Format("{0}\{1}.txt", PathServidor, chave))
            If Not caminhoArquivo.StartsWith(caminhoBase, StringComparison.OrdinalIgnoreCase) Then
                ' Thrown so the FileNotFoundException handler turns it into a message string.
                ' Exceptions not caught below still reach the caller.
                Throw New FileNotFoundException("Arquivo fora da pasta de logs.", caminhoArquivo)
            End If
            Return File.ReadAllText(caminhoArquivo, Encoding.Default)

        Catch ex As System.Security.SecurityException
            Return "Um erro de segurança ocorreu " & vbCrLf & "                    " & ex.Message
        Catch ex As FileNotFoundException
            Return String.Format("Arquivo não encontrado:  {0}\{1}.txt " & vbCrLf & "                    {2}", PathServidor, chave, ex.Message)
        Catch ex As DirectoryNotFoundException
            Return String.Format("Caminho não encontrado não encontrado:  {0} " & vbCrLf & "                    {1}", PathServidor, ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' A missing file gives an empty list. Blank lines are skipped. Directory, access or
    ''' file-not-found errors return whatever was collected before the failure, and the list order
    ''' follows the dictionary rather than the file.
    ''' </summary>
    Private Function LerARquivoThread(Of T As {Class, ILogExecucaoTarefa})() As List(Of T)
        Dim taskList As New List(Of Task)
        Dim lista = New ConcurrentDictionary(Of String, T)

        Try

            If File.Exists(PathArquivo) Then

                Using fs = File.OpenRead(PathArquivo)

                    Using bs = New BufferedStream(fs)

                        Using sr = New StreamReader(bs, Encoding.Default)

                            Dim line = sr.ReadLine

                            Do While Not IsNothing(line)

                                Dim line2 = line
                                If Not String.IsNullOrEmpty(line2) Then
                                    AdicionarParaListaLogs(lista, line2)
                                End If

                                line = sr.ReadLine

                            Loop

                        End Using

                    End Using

                End Using

            End If

            Task.WaitAll(taskList.ToArray)
            Return lista.Values.ToList

        Catch ex As DirectoryNotFoundException
            Return lista.Values.ToList

        Catch ex As UnauthorizedAccessException
            Return lista.Values.ToList

        Catch ex As FileNotFoundException
            Return lista.Values.ToList

        End Try

    End Function

    ''' <summary>
    ''' The first line seen for a key is stored. A later line with the same key replaces it with a
    ''' merged entry: DataInicio keeps the stored start and DataFim takes the new line's start. For
    ''' example, "Iniciando" at 10:00:00 and then "Concluido" at 10:05:00 under one ID give a single
    ''' entry from 10:00:00 to 10:05:00, carrying the later line's Acao and Status.
    ''' </summary>
    Private Sub AdicionarParaListaLogs(Of T)(lista As ConcurrentDictionary(Of String, T), linha As String)
        ' Função recebe nas primeiras posições: 
        ' DataHora,Nome,Acao,DataInicio,Status,{ID}
        Dim logAtual As ILogExecucaoTarefa = Activator.CreateInstance(Of T)
        PreencherDadosObjeto(logAtual, linha)

        Dim logProcurado As ILogExecucaoTarefa = Nothing
        If Not lista.TryAdd(logAtual.Chave, logAtual) Then
            lista.TryGetValue(logAtual.Chave, logProcurado)

            If Not logProcurado Is Nothing Then
                logAtual.DataFim = logAtual.DataInicio
                logAtual.DataInicio = logProcurado.DataInicio
                lista.TryUpdate(logProcurado.Chave, logAtual, logProcurado)
            End If
        End If


    End Sub

    Private Sub PreencherDadosObjeto(logAtual As ILogExecucaoTarefa, linha As String)
        ' Lines that LogManager writes through ArquivoLog look like "dd/MM/yyyy HH:mm:ss ,  Tarefa
        ' , Concluido , dd/MM/yyyy HH:mm:ss , erro ,ID". So x(0) is the write time, x(1) the task,
        ' x(2) the action, x(3) the task time, x(4) the status and x(5) the key, and fields keep
        ' their surrounding spaces.
        Dim x = linha.Split(",")
        With logAtual
            If x.Length > 0 Then
                ' IsDate and CDate parse with the current culture, and text that is not a date
                ' becomes 01/01/1900.
                If IsDate(x(0)) Then
                    .DataHoraLog = CDate(x(0))
                Else
                    .DataHoraLog = CDate("01/01/1900")
                End If
            Else
                .DataHoraLog = CDate("01/01/1900")
            End If

            If x.Length > 1 Then
                .Nome = x(1)
            Else
                .Nome = "O arquivo de log está inconsistente!"
            End If

            If x.Length > 2 Then
                .Acao = x(2)
            Else
                .Acao = ""
            End If

            If x.Length > 3 Then
                If IsDate(x(3)) Then
                    .DataInicio = CDate(x(3))
                Else
                    .DataInicio = CDate("01/01/1900")
                End If
            Else
                .DataInicio = CDate("01/01/1900")
            End If


            If x.Length > 4 Then
                ' Under Option Compare Text, " SUCESSO " passes this test. Any other value,
                ' including an empty field, becomes "erro", and a passing value is stored
                ' untrimmed.
                If x(4).Trim = "sucesso" Or x(4).Trim = "atencao" Then
                    .Status = x(4)
                Else
                    .Status = "erro"
                End If
            Else
                .Status = "erro"
            End If

            If x.Length > 5 Then
                ' The key is kept only if its detail file exists. Otherwise it becomes
                ' "logprouau", so all such lines merge into one entry whose detail file is the
                ' summary itself.
                If System.IO.File.Exists(String.Format("{0}\{1}.txt", PathServidor, x(5))) Then
                    .Chave = x(5)
                Else
                    .Chave = "logprouau"

                End If
            Else
                .Chave = "logprouau"
            End If

            .ArquivoDetalhe = PathServidor.Trim & "\" & .Chave.Trim & ".txt"

        End With
    End Sub

    Private Function Criarinstancia(linha As String) As LogExecucaoTarefa
        Dim x = linha.Split(",")
        Dim lte As New LogExecucaoTarefa
        lte.DataHoraLog = x(0)
        lte.Nome = x(1)
        lte.Acao = x(2)
        lte.DataInicio = x(3)
        lte.Status = x(4)
        lte.Chave = x(5)


        Return lte
    End Function

End Class

''' <summary>
''' Plain property holder for one summary entry, filled by LeitorLog without validation.
''' </summary>
Public Class LogExecucaoTarefa
    Implements ILogExecucaoTarefa
    Private _DataHoraLog As DateTime
    Private _Nome, _Acao, _Status As String
    Private _DataInicio, _Datafim As DateTime
    Private _chave As String
    Private _ArquivoDetalhe As String

    Public Property DataHoraLog As DateTime Implements ILogExecucaoTarefa.DataHoraLog
        Get
            Return _DataHoraLog
        End Get
        Set(value As DateTime)
            _DataHoraLog = value
        End Set
    End Property

    Public Property Nome As String Implements ILogExecucaoTarefa.Nome
        Get
            Return _Nome
        End Get
        Set(value As String)
            _Nome = value
        End Set
    End Property

    Public Property DataInicio As DateTime Implements ILogExecucaoTarefa.DataInicio
        Get
            Return _DataInicio
        End Get
        Set(value As DateTime)
            _DataInicio = value
        End Set
    End Property

    Public Property DataFim As DateTime Implements ILogExecucaoTarefa.DataFim
        Get
            Return _Datafim
        End Get
        Set(value As DateTime)
            _Datafim = value
        End Set
    End Property

    Public Property Acao As String Implements ILogExecucaoTarefa.Acao
        Get
            Return _Acao
        End Get
        Set(value As String)
            _Acao = value
        End Set
    End Property

    Public Property Status As String Implements ILogExecucaoTarefa.Status
        Get
            Return _Status
        End Get
        Set(value As String)
            _Status = value
        End Set
    End Property

    Public Property Chave As String Implements ILogExecucaoTarefa.Chave
        Get
            Return _chave
        End Get
        Set(value As String)
            _chave = value
        End Set
    End Property

    Public Property ArquivoDetalhe As String Implements ILogExecucaoTarefa.ArquivoDetalhe
        Get
            Return _ArquivoDetalhe
        End Get
        Set(value As String)
            _ArquivoDetalhe = value
        End Set
    End Property


    ''' <summary>
    ''' Returns Object's default text, which is the type's full name.
    ''' </summary>
    Public Overrides Function ToString() As String Implements ILogExecucaoTarefa.ToString
        Return MyBase.ToString()
    End Function
End Class
