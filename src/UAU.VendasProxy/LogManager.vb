Imports System.IO
Imports Talledex.UAU.DAL


''' <summary>
''' Covers one task run: a summary line at start and at end in LOGPROUAU.txt, plus detail lines
''' in a file named by IDTarefa.
''' </summary>
<ComClass()> Public Class LogManager
    Public arquivoResumo As New ArquivoLog("LOGPROUAU.txt")

    Private arquivoDetalhe As ArquivoLog
    Private tarefaLog As String
    Private IDTarefa As String
    Private EhLogfilho As Boolean
    Public InicioData As Date = Nothing

    ''' <summary>
    ''' Same two-minute stepping as ArquivoLog; it drives both the summary times and the ID
    ''' prefix.
    ''' </summary>
    Private Function getGataHora() As Date

        If InicioData = Nothing Then
            Return Now
        Else
            InicioData = InicioData.AddMinutes(2)
            Return InicioData
        End If
    End Function

    Public Sub Iniciar(ByVal NomeTarefa As String)
        tarefaLog = NomeTarefa
        CriarIdTarefa()

        arquivoDetalhe = New ArquivoLog(IDTarefa & ".txt")

        LogResumo("Iniciando", "")

    End Sub

    Private Sub LogResumo(ByVal mensagem As String, status As String)
        ' The field order must match LeitorLog.PreencherDadosObjeto: Nome, Acao, DataInicio,
        ' Status, Chave, after the timestamp that ArquivoLog adds.
        arquivoResumo.Log(String.Format(" {0} , {1} , {2} , {3} ,{4}", tarefaLog, mensagem, getGataHora.ToString("dd/MM/yyyy HH:mm:ss"), status, IDTarefa))
    End Sub

    ''' <summary>
    ''' Attaches to an existing task's detail file without writing a start line. From then on,
    ''' log prefixes each line with the process id.
    ''' </summary>
    Public Sub SetChaveLog(chaveLog As String)
        IDTarefa = chaveLog

        EhLogfilho = True
        'Me é identificada a chave do log
        arquivoDetalhe = New ArquivoLog(IDTarefa & ".txt")
    End Sub

    Public Function GetChave() As String
        Return IDTarefa
    End Function

    ''' <summary>
    ''' Iniciar or SetChaveLog must run first. With BuscarStatusArquivoDetalhe True (the
    ''' default), the status argument is replaced by the scan result.
    ''' </summary>
    Public Sub Finaliza(ByVal status As StatusExecucaolog, Optional BuscarStatusArquivoDetalhe As Boolean = True)

        If BuscarStatusArquivoDetalhe Then
            status = BuscaStatusnoArquivoDetalhe()
        End If

        ' Written after the scan, so it cannot change the result.
        arquivoDetalhe.Log("Concluido-" & status.ToString)

        LogResumo("Concluido", status.ToString)

    End Sub

    ''' <summary>
    ''' Vai ao arquivo de log procurar e setar o status das situações
    ''' eles serão 3: erro, atenção e sucesso. A prioridade será 
    ''' erro será a prioridade mais alta.
    ''' Em caso de existir no arquivo ele retorna este status encontrado.
    ''' </summary>
    Private Function BuscaStatusnoArquivoDetalhe() As StatusExecucaolog
        Return arquivoDetalhe.PesquisarPorStatus
    End Function

    Public Sub log(ByVal mensagem As String, Optional ByVal status As StatusExecucaolog = StatusExecucaolog.sucesso)
        If EhLogfilho Then
            mensagem = Process.GetCurrentProcess.Id.ToString() & " , " & mensagem
        End If

        ' These markers are what PesquisarPorStatus looks for.
        Select Case status
            Case StatusExecucaolog.sucesso
            Case StatusExecucaolog.atencao
                mensagem = "[ATENCAO] " & mensagem
            Case StatusExecucaolog.erro
                mensagem = "[ERRO] " & mensagem
        End Select
        arquivoDetalhe.Log(mensagem)

    End Sub

    Private Sub CriarIdTarefa()
        Dim invalid = System.IO.Path.GetInvalidPathChars()

        Dim tesfa = New String(tarefaLog.Select(Function(c) CChar(IIf(invalid.Contains(c), "_", c))).ToArray)

        ' The ID is a 14-digit timestamp, then the task name with spaces turned into
        ' underscores, then a GUID. The GUID keeps IDs unique within the same second. Characters
        ' invalid in a path are also replaced with underscores.
        IDTarefa = getGataHora.ToString("ddMMyyyyHHmmss") & tesfa.Replace(" ", "_") & System.Guid.NewGuid.ToString

    End Sub

    Private Class ItemResumolog
        Public Property IDLog As String
        Public Property DataHora As DateTime
        Public Property TipoAcao As String
        Public Property Mensagem As String
        Public Property CodStatus As Short
    End Class

End Class
