' Reads the source path and file list from the "/"-separated parameters, then hands the file list
' to a local WCF service over a duplex net.tcp channel. Executar does the parsing and opens the
' channel. AtualizarServicoAsync then runs AtualizarServico on a worker thread while the calling
' thread pumps Application.DoEvents. The two threads share MonitorUAUSVC, Arquivos and
' blnEmExecucao, so Executar must set the first two before the worker starts. Service callbacks
' arrive through GerModulosCallBack and are relayed by NotificaAcao2 into this command's events.
Imports System.Threading
Imports System.ServiceModel

''' <summary>
''' Sends the files listed under F to the local service over net.tcp, and waits while keeping
''' the UI loop running.
''' </summary>
Public Class CmdAtualizarGermodulosSVC
    Inherits CmdExecutor


    ''' <summary>
    ''' Proxy created in Executar and called only from the worker thread in AtualizarServico.
    ''' </summary>
    Dim MonitorUAUSVC As IAtualizadorGerModulosSvc
    ''' <summary>
    ''' Set True just before the worker starts and cleared only in AtualizarServico's Finally; the
    ''' wait loop ends only when it reads False.
    ''' </summary>
    Private blnEmExecucao As Boolean
    ''' <summary>
    ''' Lista de arquivos a serem copiados.
    ''' </summary>
    ''' <remarks></remarks>
    Dim Arquivos() As String
    ''' <summary>
    ''' ret becomes True whenever AtualizarServicoAsync returns, even if the service call failed,
    ''' because AtualizarServico reports those errors instead of throwing; a missing PO= throws
    ''' before any channel exists.
    ''' </summary>
    Public Overrides Function Executar() As Boolean
        Dim ret As Boolean
        Dim CaminhoOrigem As String
        Dim CaminhoDestino As String

        OnExecutarAcao("Iniciando serviço UAUGerModulosSvc")

        OnExecutarAcao("Validando Parâmetros...")
        Dim VetorParametros() As String
        ' A leading "/" yields an empty first element, so switches start at index 1.
        VetorParametros = Parametros.Split("/"c)

        OnExecutarAcao("Localizando caminhos de origem e destino dos arquivos")
        CaminhoOrigem = ExtrairCaminhoOrigem(VetorParametros)

        OnExecutarAcao("Lista de arquivos a serem copiados.")

        Arquivos = ExtrairArquivos(CaminhoOrigem, VetorParametros)

        OnExecutarAcao("Criando Conexão com serviço (UAUMonitor ) ")

        ' EventoOcorrido2 events raised by the service callback are relayed by NotificaAcao2.
        Dim CallBack As New GerModulosCallBack
        AddHandler CallBack.EventoOcorrido2, AddressOf NotificaAcao2

        Dim customBinding As NetTcpBinding = New NetTcpBinding(SecurityMode.None)
        ' Fixed local endpoint on port 8736; the callback object is passed so the service can
        ' notify during the update.
        Dim canal As New DuplexChannelFactory(Of IAtualizadorGerModulosSvc)(CallBack, customBinding, New EndpointAddress("net.tcp://localhost:8736/MonitorUAUsvc/AtualizadorGerModulosSvc"))
        Me.MonitorUAUSVC = canal.CreateChannel

        OnExecutarAcao("Iniciando Atualização do UAUGerModulos")

        Try
            AtualizarServicoAsync()
            ret = True
        Finally
            ' Runs after the wait ends or throws, discarding the channel without a graceful close.
            canal.Abort()
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Executed actions go to OnExecutarAcao, errors to OnErroAtualizandoArquivo; any other Tipo is
    ''' ignored.
    ''' </summary>
    Public Sub NotificaAcao2(ByVal Acao As AcaoDetalhes)
        Select Case Acao.Tipo
            Case TipoAcaoNoficada.AcaoExecutada
                OnExecutarAcao(Acao.Descricao)

            Case TipoAcaoNoficada.ErroOcorrido
                OnErroAtualizandoArquivo(Acao.Descricao)
        End Select

    End Sub

    Public Sub AtualizarServicoAsync()
        Try
            Dim tarefa As New Threading.Thread(AddressOf AtualizarServico)
            tarefa.Name = "AtualizarGermodulosSvc"
            ' Set before Start so the loop cannot read False before the worker has begun.
            Me.blnEmExecucao = True
            tarefa.Start()
            Dim cont As Integer = 0

            'Enquanto tiver em execução aguarda.
            While Me.blnEmExecucao
                cont += 1
                ' The loop spins without sleeping, letting queued window messages run on each
                ' pass.
                Application.DoEvents()
            End While

            ' Raised only after the worker has cleared the flag.
            OnAcaoFinalizada()

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AtualizarServico()
        Try
            Try

                MonitorUAUSVC.AtualizarGerModulos(Me.Arquivos)

            Catch ex As System.ServiceModel.EndpointNotFoundException
                Dim basemsg As String = "Não foi possível conectar ao serviço, verifique se o serviço do windows ""UAUGerModulos"" está iniciado e se possui permissões suficientes."

                Dim detalhes As New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, basemsg & vbCrLf & ex.Message.Trim)
                OnErroAtualizandoArquivo(detalhes.Descricao)
            Catch ex As Exception
                ' Every other failure is reported by message, so no exception escapes the worker
                ' thread.
                OnErroAtualizandoArquivo(ex.Message)
            End Try
        Finally
            ' Without this the waiting loop in AtualizarServicoAsync would never end.
            Me.blnEmExecucao = False
        End Try
    End Sub
    Public Sub New(Parametros As String)
        MyBase.New(Parametros)
    End Sub

    ''' <summary>
    ''' Looks up the "PO=" switch with BuscaParametro; an empty result throws with a message naming
    ''' /PO=.
    ''' </summary>
    Private Function ExtrairCaminhoOrigem(ByVal VetPArams() As String) As String
        Dim ret As String
        ret = BuscaParametro(VetPArams, "PO=", True)
        If ret = "" Then

            Throw New Exception("Não foi encontrado o parâmetro com o caminho de Origem dos arquivos(/PO=)!")
        End If
        ret.Remove(0, 3)
        Return ret
    End Function
    ''' <summary>
    ''' Same lookup for the "P=" destination switch, throwing when it is empty.
    ''' </summary>
    Private Function ExtrairCaminhoDestino(ByVal VetPArams() As String) As String
        Dim ret As String
        ret = BuscaParametro(VetPArams, "P=", True)
        If ret = "" Then

            Throw New Exception("Não foi encontrado o parâmetro com o caminho de destino dos arquivos(/P=)!")
        End If
        ret.Remove(0, 2)
        Return ret
    End Function

    Private Function ExtrairArquivos(ByVal CaminhoOrigem As String, VetPArams() As String) As String()
        Dim ret() As String
        ' GetUpperBound(0) is -1 for an empty array, so the loop is skipped and an empty list is
        ' returned.
        ret = BuscaListaParametro(VetPArams, "F", True)
        If ret.GetUpperBound(0) >= 0 Then
            For index = 0 To ret.GetUpperBound(0)
                ' Joins each name to the source path, e.g. "C:\Origem" and "a.dll" give
                ' "C:\Origem\a.dll".
                ret(index) = My.Computer.FileSystem.CombinePath(CaminhoOrigem, ret(index))
            Next
        End If
        Return ret
    End Function

End Class
