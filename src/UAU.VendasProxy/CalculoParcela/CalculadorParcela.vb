' Runs a batch calculation of installments. IniciarCalculoParcelas tags the configuration with a
' calculation type and rebuilds its temporary and return tables. It then loads and counts the
' installments, runs a CalcularParcelasDataFlow on one dedicated thread, and waits for it before
' cleaning up. Errors from any thread go through RegistrarExceptionThread into a Shared list that
' is locked on itself, and DisparaLogDeEventos later raises them as pending items. The events
' object, configuration, error list and error counter are Shared, so every instance sees the same
' ones; each constructor resets them and Dispose clears them.
' IniciarCalculoContasReceberCalcServico instead starts the calculation on a remote service and
' polls it until it completes.
Option Compare Text

Imports UAU.VendasProxy
Imports System.Collections.Generic
Imports ParcelasTempModels
Imports System.Threading
Imports UAU.VendasProxy.Excecao
Imports UAU.VendasProxy.CalculoParcela
Imports UAU.VendasProxy.CalculoParcela.Eventos
Imports UAU.Infra.WcfHelpers
Imports UAU.CalculoParcelas.Services.Interfaces
Imports System.ServiceModel

Namespace Global.UAU.VendasProxy.CalculoParcela

<ComClass()>
Public Class CalculadorParcela
    Implements IDisposable

    ''' <summary>
    ''' Shared by all instances and kept across constructor calls once created. Dispose sets it to
    ''' Nothing, and the next constructor creates a new one.
    ''' </summary>
    Shared CalculoEventosValue As CalculoParcelaEventos
    Private QuantidadeMaximaThreadsValue As Integer
    Dim GerenciadoraParcelas As AmbienteCalculoParcelas
    ''' <summary>
    ''' Counts accumulated errors since the last constructor call, including those no longer stored
    ''' in ListaExValue.
    ''' </summary>
    Shared QuantidadeMaximaErrosValue As Integer
    ''' <summary>
    ''' Serves as both the stored error list and the lock object for every error-handling path.
    ''' </summary>
    Shared ListaExValue As List(Of Exception)
    Dim chaveArquivoErros As String = ""

    ''' <summary>
    ''' Because this field is declared WithEvents, assigning it through configuracaoParcelas
    ''' attaches the ExecutarAcao handler. Setting it to Nothing detaches the handler.
    ''' </summary>
    Private Shared WithEvents configuracaoParcelasValue As IConfiguracaoParcelas


    Private ListaThreads As List(Of Thread)
    ''' <summary>
    ''' Makes DisparaLogDeEventos run at most once per instance, even though both the success path
    ''' and the catch path call it.
    ''' </summary>
    Private LogJaFoiDisparado As Boolean
    Private _teveErroProcessamento As Boolean

    ''' <summary>
    ''' Reset to False at the start of each IniciarCalculoParcelas and set by
    ''' RegistrarExceptionThread. The final message in IniciarCalculoParcelas reads it.
    ''' </summary>
    Public Property TeveErroProcessamento As Boolean
        Get
            Return _teveErroProcessamento
        End Get
        Private Set(value As Boolean)
            _teveErroProcessamento = value
        End Set
    End Property

    ''' <summary>
    ''' Public so the worker passed Me in IniciarCalculoParcelas can report errors. With
    ''' acumularErros False, the error is only logged, not counted or stored.
    ''' </summary>
    Public Sub RegistrarExceptionThread(ex As Exception, Optional acumularErros As Boolean = True)
        Try

            TeveErroProcessamento = True

            ' RegistrarLogEvento locks the same list again on this thread. SyncLock is reentrant
            ' for the owning thread, so this does not deadlock.
            SyncLock ListaExValue
                RegistrarLogEvento(ex)

                If acumularErros Then
                    QuantidadeMaximaErrosValue += 1
                    ' The counter is incremented before the check. Errors 1 to 99 are stored, and
                    ' from the 100th on they are only logged and counted.
                    If QuantidadeMaximaErrosValue < 100 Then
                        ListaExValue.Add(ex)
                    End If
                End If

            End SyncLock
        Catch exp As Exception
            SyncLock ListaExValue
                ListaExValue.Add(exp)
            End SyncLock
        End Try
    End Sub
    Private Sub RegistrarLogEvento(Optional ex As Exception = Nothing, Optional Mensagem As String = "")
        Try

            ' The Mensagem argument is always overwritten. Any failure while building or raising
            ' the message is caught and stored in ListaExValue instead.
            Mensagem = "ERRO : | " & ex.Message & " | " & ex.StackTrace & Chr(13) & Chr(10)
            CalculoEventos.onOcorreuErroCalculoParcela(False, False, Mensagem, "Erro")

        Catch exp As Exception
            SyncLock ListaExValue
                ListaExValue.Add(exp)
            End SyncLock
        End Try
    End Sub

    Public Property QuantidadeParcelasCalculadas As Integer
    Public Property QuantidadeParcelasEmCalculo As Integer
    Public Property QuantidadeThreadAberta As Integer
    Public Property QuantidadeTotalParcelas As Integer
    Public Property TipoCalculoReceberRecebida As String

    Public ReadOnly Property CalculoEventos As CalculoParcelaEventos
        Get
            Dim eventos As CalculoParcelaEventos
            ' Reads the Shared events object while holding a lock on that same object.
            SyncLock CalculoEventosValue
                eventos = CalculoEventosValue
            End SyncLock
            Return eventos
        End Get
    End Property


    ''' <summary>
    ''' Resets the Shared error counter and list, so creating a new instance discards errors
    ''' collected by any other instance.
    ''' </summary>
    Public Sub New()
        Try

            QuantidadeParcelasCalculadas = 0
            QuantidadeThreadAberta = 0
            QuantidadeTotalParcelas = 0
            ' Overwritten with 1 by CalculoQuantidadeThreadsRequeridas before any calculation
            ' runs.
            QuantidadeMaximaThreadsValue = 8
            QuantidadeMaximaErrosValue = 0
            QuantidadeParcelasEmCalculo = 0
            CalculoEventosValue = IIf(CalculoEventosValue Is Nothing, New CalculoParcelaEventos(), CalculoEventosValue)

            ListaExValue = New List(Of Exception)

            ListaThreads = New List(Of Thread)
            LogJaFoiDisparado = False
        Catch ex As Exception
            Throw
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Forwards the configuration's own progress messages as actions at 0 of 100.
    ''' </summary>
    Private Shared Sub configuracaoParcelasValue_ExecutarAcao(sender As IConfiguracaoParcelas, e As ExecutarAcaoEventArgs) Handles configuracaoParcelasValue.ExecutarAcao
        CalculoEventosValue.onExecutarAcao(e.Mensagem, 0, 100)
    End Sub

    Public Sub IniciarCalculoParcelas(configuracao As ConfiguracaoParcelas)
        Try

            ExcecaoUtils.AssertNaoNulo(configuracao, "configuração de parcelas")

            TeveErroProcessamento = False
            GerenciadoraParcelas = New AmbienteCalculoParcelas()

            ' The first matching TypeOf check wins, so this order decides the type for any
            ' configuration that matches more than one check.
            If TypeOf configuracao Is ConfiguracaoParcelasReceberRecebidasSPED Then
                configuracao.TipoExecutarCalculo = TipoCalculo.Sped
            ElseIf TypeOf configuracao Is ConfiguracaoParcelasReceberRecebidaGestao Then
                configuracao.TipoExecutarCalculo = TipoCalculo.ReceberRecebidaGestao
            ElseIf TypeOf configuracao Is ConfiguracaoParcelasReceberRecebida Then
                configuracao.TipoExecutarCalculo = TipoCalculo.ReceberRecebida
            ElseIf TypeOf configuracao Is ConfiguracaoParcelasAReceberProUAU Or TypeOf configuracao Is ConfiguracaoParcelasAReceberProUAU Then
                configuracao.TipoExecutarCalculo = TipoCalculo.ProUAU
            ElseIf TypeOf configuracao Is ConfiguracaoParcelasCobrancaTerceirizada Then
                configuracao.TipoExecutarCalculo = TipoCalculo.CobrancaTerceirizada
            Else
                configuracao.TipoExecutarCalculo = TipoCalculo.Indefinido
            End If

            configuracao.SetAmbienteCalculo(GerenciadoraParcelas)


            configuracaoParcelas = configuracao

            CalculoEventos.onExecutarAcao("Criando as tabelas temporárias de utilização para o cálculo das parcelas.", 0, 100)

            'Caso exista algum tabela temporaria, limpar e criar novamente
            If configuracaoParcelas.ExisteTabelaCalculo() Then
                CalculoEventos.onExecutarAcao("Excluindo tabelas antigas.", 0, 100)
                configuracaoParcelas.ExcluirTabelaTemporaria()
            End If
            CalculoEventos.onExecutarAcao("Criando tabela temporária para cálculo.", 0, 100)
            configuracaoParcelas.MontaTabelaTemporaria()

            'Caso ocorre algo errado ao sair da ultima execução apagar retorno
            configuracaoParcelas.ExcluirTabelaRetorno()
            configuracaoParcelas.MontaTabelaRetorno()


            CalculoEventos.onExecutarAcao("Buscando as parcelas da(s) empresa(s) e obra(s) selecionada(s) para iniciar o cálculo. Aguarde, isso pode demorar vários minutos...", 0, 100)

            ' When this flag is True the table is not loaded here, so the count below reflects
            ' only what the configuration has loaded by then.
            If Not configuracaoParcelas.UsarThreadParaCarregarParcelasNaTabelaTemporaria Then
                configuracaoParcelas.CarregaTabelaTemporaria()
            End If


            QuantidadeTotalParcelas = configuracaoParcelas.QuantidadeTotalParcelasConsultadas()

            CalculoEventos.onExecutarAcao(String.Format("Quantidade de parcelas consultadas {0}", QuantidadeTotalParcelas), 0, 100)

            ' Option Compare Text makes this comparison case-insensitive. When the type is not the
            ' stack variant and the count is 0 or less, the temporary table is dropped and the
            ' method returns; the Finally block still reports completion.
            If configuracaoParcelas.TipoCalculoReceberRecebida() <> "ReceberRecebidaComPilha" AndAlso QuantidadeTotalParcelas <= 0 Then
                configuracaoParcelas.ExcluirTabelaTemporaria()
                Exit Sub
            End If

            CalculoEventos.onExecutarAcao("Definindo quantidade de Threads", 0, 100)
            CalculoQuantidadeThreadsRequeridas()

            CalculoEventos.onExecutarAcao("Calculando parcelas em Threads (Grande volume pode levar vários minutos)", 0, 100)
            ' CriarNovaThreadCalculo joins the thread, so this call blocks until the whole
            ' calculation finishes.
            Dim DataFlowThread As CalcularParcelasThread = New CalcularParcelasDataFlow(Me)
            CriarNovaThreadCalculo(DataFlowThread)

            configuracaoParcelas.AtualizarFlagVendaCalculada()
            CalculoEventos.onExecutarAcao("Excluindo tabela de cálculo", 0, 100)
            configuracaoParcelas.ExcluirTabelaTemporaria()

            ' Errors collected during the run are published only after the temporary table is
            ' gone.
            DisparaLogDeEventos()
        Catch ex As Exception

            ' Logs the failure and publishes pending items before rethrowing. If
            ' DisparaLogDeEventos already ran, the second call returns immediately.
            Call RegistrarLogEvento(ex)
            DisparaLogDeEventos()
            Throw

        Finally

            ' Runs on success, early exit and failure alike. For example, it produces "Cálculo
            ' finalizado as 05/03/2024 14:07:09. Total parcelas calculadas :120 ".
            Dim Mensagem As String = String.Format("Cálculo finalizado as {0}. Total parcelas calculadas :{1} ",
                                                   System.DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), QuantidadeParcelasCalculadas.ToString)

            If TeveErroProcessamento Then
                Mensagem &= " Houve erro no processamento verifique o arquivo de logs do ProUAU "
                ' Each stored error is raised with progress -1 before the final message at 100 of
                ' 100.
                For Each ex As Exception In ListaExValue
                    CalculoEventos.onExecutarAcao(ex.Message, -1, 100)
                Next
            End If

            CalculoEventos.onExecutarAcao(Mensagem, 100, 100)

        End Try
    End Sub

    Public Property configuracaoParcelas As IConfiguracaoParcelas
        Get
            Return configuracaoParcelasValue
        End Get
        Set(value As IConfiguracaoParcelas)
            configuracaoParcelasValue = value
        End Set
    End Property

    ''' <summary>
    ''' Starts the calculation on a service created by FabricaServicos and blocks until the service
    ''' reports completion.
    ''' </summary>
    Public Function IniciarCalculoContasReceberCalcServico() As String
        Dim ServicoConcluido As Boolean = False
        Dim status As StatusProcessamento
        Dim servico As ICalculoParcelasProUAU
        Dim retorno As String

        Try
            servico = FabricaServicos.CriarInstanciaServico(Of ICalculoParcelasProUAU)()
            status = servico.CalcularParcelasProUAU(DateTime.MinValue, False, False, True)

        Catch ex As EndpointNotFoundException
            RegistrarExceptionThread(ex)
            ' Wraps a missing endpoint in an exception that asks the user to check that the
            ' application server is running; the original message is kept.
            Throw New Exception("Verifique se o serviço no Servidor de aplicação está iniciado. Não foi possivel conectar no servidor. " & ex.Message)
        Catch ex As Exception
            RegistrarExceptionThread(ex)
            Throw
        End Try

        ' Only IniciadoComSucesso is polled. The service is queried every 5 seconds until it reports
        ' Concluido. Any starting status other than Falha is reported as success.
        Select Case status.statusExecucao
            Case StatusExecucao.IniciadoComSucesso
                While status.statusExecucao <> StatusExecucao.Concluido
                    CalculoEventos.onExecutarAcao(status.DetalheStatus)
                    Thread.Sleep(5000)
                    status = servico.StatusExecucaoContasReceberCalc()
                End While
                ' The detail from the final Concluido status appears only in this return value,
                ' because the loop reports each status before it sleeps.
                retorno = ("Concluído com sucesso! " & status.DetalheStatus)
            Case StatusExecucao.Falha
                retorno = status.DetalheStatus
            Case Else
                retorno = ("Concluído com sucesso! " & status.DetalheStatus)
        End Select

        Return retorno
    End Function

    ''' <summary>
    ''' These fields are Shared, so clearing them affects every instance, and clearing the
    ''' configuration also detaches the ExecutarAcao handler.
    ''' </summary>
    Private Sub DisposeShareds()
        Try
            CalculoEventosValue = Nothing
            ListaExValue = Nothing
            configuracaoParcelasValue = Nothing
        Catch
        Finally
        End Try
    End Sub

#Region "Métodos Auxiliares"
    ''' <summary>
    ''' ReceberRecebida configurations, including any type that passes this TypeOf check, fetch 500
    ''' installments per batch; all others fetch 6000. All configurations write 10000.
    ''' </summary>
    Private Sub CalculoQuantidadeThreadsRequeridas()
        QuantidadeMaximaThreadsValue = 1

        If (TypeOf configuracaoParcelas Is ConfiguracaoParcelasReceberRecebida) Then
            configuracaoParcelas.QuantidadeParcelasBuscar = 500
        Else
            configuracaoParcelas.QuantidadeParcelasBuscar = 6000
        End If
        configuracaoParcelas.QuantidadeParcelasGravar = 10000
    End Sub

    ''' <summary>
    ''' Aborts threads that have not stopped and resets QuantidadeThreadAberta. If any errors were
    ''' stored, it updates the sale flag and raises their messages as pending items.
    ''' </summary>
    Public Sub DisparaLogDeEventos()

        If LogJaFoiDisparado Then
            Exit Sub
        End If

        LogJaFoiDisparado = True
        If Not ListaThreads Is Nothing Then
            Try
                For i1 As Integer = 0 To ListaThreads.Count - 1
                    ' On the normal path the thread was already joined, so its state is Stopped
                    ' and it is left alone. Exceptions thrown while aborting are swallowed.
                    If ListaThreads.Item(i1).ThreadState <> System.Threading.ThreadState.Stopped Then
                        ListaThreads.Item(i1).Abort()
                        ListaThreads.Item(i1) = Nothing
                    End If
                Next i1
            Catch

            End Try

            QuantidadeThreadAberta = 0
        End If

        SyncLock ListaExValue
            If (ListaExValue.Count > 0) Then
                configuracaoParcelas.AtualizarFlagVendaCalculada()
                Dim listaPendencia As List(Of String) = New List(Of String)
                For Each ex As Exception In ListaExValue
                    listaPendencia.Add(ex.Message)
                Next
                CalculoEventos.onPendenciasExecucao(listaPendencia)
            End If

        End SyncLock
    End Sub

    ''' <summary>
    ''' The thread is started and then joined, so the work runs off the caller's thread but the
    ''' caller still waits. The thread is added to ListaThreads so DisparaLogDeEventos can abort it.
    ''' </summary>
    Private Sub CriarNovaThreadCalculo(DadosExecucao As CalcularParcelasThread)
        Try

            Dim CThread As New Thread(AddressOf ExecutarCalculoParcela)

            CThread.SetApartmentState(ApartmentState.MTA)
            QuantidadeThreadAberta += 1


            CThread.Start(DadosExecucao)
            ListaThreads.Add(CThread)

            CThread.Join()

        Catch ex As Exception
            Throw

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs on the worker thread. Join does not pass an exception raised here back to
    ''' IniciarCalculoParcelas.
    ''' </summary>
    Private Sub ExecutarCalculoParcela(DadosExecucao As CalcularParcelasThread)
        Try
            DadosExecucao.ExecutarCalculoParcela()

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Clears the Shared state only on the first call. The disposing argument is not consulted, so
    ''' the same cleanup runs either way.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then


            GerenciadoraParcelas = Nothing
            CalculoEventosValue = Nothing
            DisposeShareds()
            GC.Collect()

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


#End Region
End Class
End Namespace
