' Calculates sale instalments with a TPL Dataflow producer/consumer pipeline. Two producers
' repeatedly query pending instalments and push each batch into a bounded BufferBlock; a batch is
' either a DataTable or an ADO recordset converted to one. Four consumers drain the buffer and
' calculate every row in parallel into the shared dtParcelasCalculadas table.
' ExecutarCalculoParcela fixes the order: optional background load of the temporary table, start
' consumers and producers, wait for producers, complete the buffer, wait for consumers, then start
' the bulk save once. Option Compare Text makes the string = comparisons against
' "ReceberRecebidaComPilha" case-insensitive.
Option Compare Text

Imports Talledex
Imports System.Threading.Tasks.Dataflow
Imports System.Text
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports UAU.VendasProxy.CalculoParcela
Imports UAUADODB

Public Class CalcularParcelasDataFlow
    Inherits CalcularParcelasThread

#Region "DECLARACAO"
    ''' <summary>
    ''' Bounded queue of instalment batches between producers and consumers; it is created in
    ''' ExecutarCalculoParcela and set to Nothing after the run.
    ''' </summary>
    Private BufferParcelasACAlcular As BufferBlock(Of DataTable)

    Private _DataCalculo As DateTime
    Public Property DataCalculo() As DateTime
        Get
            Return _DataCalculo
        End Get
        Set(ByVal Value As DateTime)
            _DataCalculo = Value
        End Set
    End Property

    Private _CalculaPorDataCancel As Boolean
    Public Property CalculaPorDataCancel() As Boolean
        Get
            Return _CalculaPorDataCancel
        End Get
        Set(ByVal Value As Boolean)
            _CalculaPorDataCancel = Value
        End Set
    End Property

    Private _ValorPresente As Boolean
    Public Property ValorPresente() As Boolean
        Get
            Return _ValorPresente
        End Get
        Set(ByVal Value As Boolean)
            _ValorPresente = Value
        End Set
    End Property

    Protected Const NomeCampoValorParcela As String = "Valor_PrcVenda"

    Private cnSql As SqlClient.SqlConnection
#End Region

#Region "CONSTRUTOR"
    Sub New(ByRef Configurador As CalculadorParcela)
        MyBase.New(Configurador)

        ' Failures here are logged through the configurator instead of thrown, so the object can
        ' exist with default settings and cnSql still Nothing; the Finally in
        ' ExecutarCalculoParcela checks for that.
        Try
            Me.DataCalculo = ControladorThreads.configuracaoParcelas.DataCalculo
            Me.CalculaPorDataCancel = ControladorThreads.configuracaoParcelas.CalculaPorDataCancel
            Me.ValorPresente = ControladorThreads.configuracaoParcelas.ValorPresente
            ' Every consumer row writes its result into this one table, which is handed to the
            ' bulk save at the end.
            Me.dtParcelasCalculadas = CriarDT()

            ' Opened here and kept open until the Finally in ExecutarCalculoParcela closes it.
            cnSql = UAUADODBUtil.OPENSqlConnectionADONET(New SqlClient.SqlConnection, True)
        Catch ex As Exception
            Configurador.RegistrarExceptionThread(ex, True)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Left empty; in this class saving starts once, from ExecutarCalculoParcela, after all
    ''' consumers have finished.
    ''' </summary>
    Protected Overrides Sub DisparaThreadGravacaoBulk(ByRef DT As DataTable)
    End Sub

#Region "PRODUTOR"

    ' Produtor: Consulta os dados, empacota em coleções e envia para o buffer '
    Public Async Function ProdutorCarregarParcelas(ByVal Buffer As ITargetBlock(Of DataTable)) As Task
        Dim dt As DataTable
        Dim rst As UAUADODB.Recordset
        Dim Ds As New DataSet
        Dim Sql As New StringBuilder
        Dim Hora As DateTime
        Dim TotalDeLinhas As Integer

        Try
            Sql.AppendFormat("SELECT TABLE_NAME FROM INFORMATION_SCHEMA.TABLES WITH(NOLOCK) WHERE TABLE_NAME = '{0}'", ControladorThreads.configuracaoParcelas.NomeTabelaCriada)
            Hora = DateAndTime.Now

            ' Se terminou de Carregar todas as Parcelas na Tabela Temporaria, Interrompe '
            Do

                ' Runs before each query so rows already calculated are removed from the temporary
                ' table before the next batch is read.
                ControladorThreads.configuracaoParcelas.ExcluirParcelasTemporariasJaCalculadas()

                Dim Retorno As Boolean = True
                Dim contadordeadlock As Integer = 0
                ' Retry loop: Retorno turns False only after a successful load. Each counted
                ' failure increments contadordeadlock, and the fourth one rethrows; for example,
                ' failures 1 to 3 retry and failure 4 ends this producer through the outer Catch.
                Do While Retorno = True
                    Try
                        If (ControladorThreads.configuracaoParcelas.TipoCalculoReceberRecebida() = "ReceberRecebidaComPilha") Then
                            dt = ControladorThreads.configuracaoParcelas.BuscarDataSetParcelasDaVenda()
                            TotalDeLinhas = dt.Rows.Count
                        Else
                            rst = ControladorThreads.configuracaoParcelas.GerenciadoraCalculoParcelas.LoadSQL(ControladorThreads.configuracaoParcelas.BuscarParcelasDaVenda, 0, False, Nothing)
                            TotalDeLinhas = rst.RecordCount
                        End If
                        Retorno = False
                    Catch aex As AggregateException
                        For Each ex In aex.InnerExceptions
                            ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("Erro ao processar a pilha {0} Trace {1} ",
                                                        CStr(ex.Message),
                                                        CStr(ex.StackTrace)), ex), True)
                        Next
                        contadordeadlock = contadordeadlock + 1
                        If contadordeadlock > 3 Then
                            Throw
                        End If
                    Catch ex As Exception
                        If (ControladorThreads.configuracaoParcelas.TipoCalculoReceberRecebida() = "ReceberRecebidaComPilha") Then
                            ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("Erro ao processar a pilha {0} Trace {1} ",
                                                        CStr(ex.Message),
                                                        CStr(ex.StackTrace)), ex), True)
                        End If
                        ' Messages containing "deadlocked" after their first character are not
                        ' counted, so those retries have no limit; other errors are counted and
                        ' logged.
                        If (ex.Message.ToLower.IndexOf("deadlocked") <= 0) Then
                            contadordeadlock = contadordeadlock + 1
                            If (ControladorThreads.configuracaoParcelas.TipoCalculoReceberRecebida() = "ReceberRecebidaComPilha") Then
                                ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("Erro ao processar a pilha {0} Trace {1} ",
                                 CStr(ex.Message),
                                 CStr(ex.StackTrace)), ex), True)
                            Else
                                ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("consulta com deadLock {0} ",
                                 CStr(ControladorThreads.configuracaoParcelas.BuscarParcelasDaVenda)), ex), True)
                            End If
                        End If
                        If contadordeadlock > 3 Then
                            Throw
                        End If
                    End Try
                Loop
                ' The non-stack path loads a recordset, which is copied into a fresh DataSet table
                ' named Parcelas so the buffer always receives a DataTable.
                If (ControladorThreads.configuracaoParcelas.TipoCalculoReceberRecebida() <> "ReceberRecebidaComPilha") Then
                    Ds = New DataSet
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds, rst, "Parcelas")
                    rst = Nothing
                    dt = Ds.Tables(0)
                End If

                Hora = DateTime.Now

                ' Waits here while the buffer already holds 10 batches. An empty table is sent
                ' too, and consumers then simply process no rows.
                Await Buffer.SendAsync(dt)

                ' The loop continues while the last query returned rows or the temporary table is
                ' still being loaded. A producer therefore keeps polling, even with empty results,
                ' until loading has finished and a query returns zero rows.
                ControladorThreads.configuracaoParcelas.PreencheQuantidadeTotalParcelasCalculadas(TotalDeLinhas)
            Loop While TotalDeLinhas > 0 Or ControladorThreads.configuracaoParcelas.TerminouDeCarregarParcelasNaTabelaTemporaria = False
        Catch aex As AggregateException
            ' Errors end this producer but are only logged, so its Task completes normally and the
            ' wait in ExecutarCalculoParcela does not see them.
            For Each ex In aex.InnerExceptions
                ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("Erro ao processar a pilha {0} Trace {1} ",
                                            CStr(ex.Message),
                                            CStr(ex.StackTrace)), ex), True)
            Next
        Catch ex As Exception
            If (ControladorThreads.configuracaoParcelas.TipoCalculoReceberRecebida() = "ReceberRecebidaComPilha") Then
                ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("Erro ao processar a pilha {0} Trace {1} ",
                                            CStr(ex.Message),
                                            CStr(ex.StackTrace)), ex), True)
            Else
                ControladorThreads.RegistrarExceptionThread(New ArgumentException(String.Format("consulta sem deadLock {0} ",
                                            CStr(ControladorThreads.configuracaoParcelas.BuscarParcelasDaVenda)), ex), True)
            End If
        End Try
    End Function
#End Region

#Region "CALCULO"

    ' Consumidor: Para cada Coleção recebida do buffer, calcula os dados e envia para as threads de gravação ' 
    Public Async Function CosumidorCalcularParcelasTPL(ByVal OrigemDAdos As IReceivableSourceBlock(Of DataTable)) As Task
        Dim CalculaPorDataVencimento As Boolean
        Dim CalculaPorDataProrrogacao As Boolean
        Dim DataDeReajuste As DateTime

        Dim dados As DataTable
        Dim Hora As DateTime

        ' Define Parametros de Calculo'
        Try
            Hora = DateAndTime.Now

            ' Loaded once per consumer before any batch is taken; the two flags and the
            ' readjustment date are copied into locals that all parallel rows share.
            ControladorThreads.configuracaoParcelas.GerenciadoraCalculoParcelas.GetGlobaisParcelas()
            CalculaPorDataVencimento = ControladorThreads.configuracaoParcelas.UsarDataVencimento
            CalculaPorDataProrrogacao = ControladorThreads.configuracaoParcelas.UsarDataProrrogacao
            DataDeReajuste = ControladorThreads.configuracaoParcelas.DataReajuste

            ' OutputAvailableAsync returns False only after the buffer is completed and empty,
            ' which ends this consumer; the inner TryReceive loop drains whatever is currently
            ' queued without awaiting.
            Do While Await OrigemDAdos.OutputAvailableAsync()
                Do While OrigemDAdos.TryReceive(dados)
                    ControladorThreads.configuracaoParcelas.ExcluirParcelasTemporariasJaCalculadas()
                    Dim Hora2 As DateTime = DateTime.Now
                    ' PARALELO
                    Parallel.ForEach(Of DataRow)(dados.AsEnumerable, Sub(PArcela)
                                                                         Try
                                                                             ' Each row gets its executor from GetExecutorCalculo
                                                                             ' together with the shared result table; an
                                                                             ' exception here affects only that row.
                                                                             CType(ControladorThreads.configuracaoParcelas.GetExecutorCalculo(ControladorThreads, dtParcelasCalculadas), ExecutorCalculoParcela).CalcularParcela(CalculaPorDataVencimento, CalculaPorDataProrrogacao, DataDeReajuste, PArcela)
                                                                         Catch ex As Exception
                                                                             Dim lstEx As New Generic.List(Of UAUBulkApiException)
                                                                             lstEx.Add(New UAUBulkApiException(ex, PArcela, 0))
                                                                             ' Only receivable/received configurations record the
                                                                             ' failed sale, keyed by the Empresa_ven, Obra_ven
                                                                             ' and Num_ven values read from the row.
                                                                             Dim ConfiguracaoParcelaReceberRecebida = TryCast(ControladorThreads.configuracaoParcelas, ConfiguracaoParcelasReceberRecebida)
                                                                             If Not ConfiguracaoParcelaReceberRecebida Is Nothing Then
                                                                                 ConfiguracaoParcelaReceberRecebida.AdicionaVendaNaoCalculada(CType(PArcela.Item("Empresa_ven"), Long), CStr(PArcela.Item("Obra_ven")), CType(PArcela.Item("Num_ven"), Long))
                                                                             End If
                                                                             LogErroParcelas(lstEx)
                                                                         End Try
                                                                     End Sub)

                    ' Progress is reported once per batch, with its row count, after
                    ' Parallel.ForEach has returned for all its rows.
                    DispararMensagemProgresso(0, dados.Rows.Count)
                    dados = Nothing
                Loop
            Loop
        Catch ex As Exception
            ControladorThreads.RegistrarExceptionThread(ex, True)
        End Try
    End Function

    Public Overrides Async Function ExecutarCalculoParcela() As Task
        Try
            ' A capacity of 10 makes the producers' SendAsync wait whenever 10 batches are
            ' pending.
            BufferParcelasACAlcular = New BufferBlock(Of DataTable)(New ExecutionDataflowBlockOptions With {.BoundedCapacity = 10})
            Dim buffer As BufferBlock(Of DataTable) = BufferParcelasACAlcular
            Dim T As Task
            ' When enabled, the temporary table is filled concurrently, and producers keep polling
            ' until the configuration reports that loading has finished.
            If ControladorThreads.configuracaoParcelas.UsarThreadParaCarregarParcelasNaTabelaTemporaria Then
                T = Task.Run(Sub() ControladorThreads.configuracaoParcelas.CarregaTabelaTemporaria())
            End If

            Dim ListaDeTarefasDeConsumo As New Generic.List(Of Task)
            ' Four consumers and then two producers are started by direct calls. Each Async call
            ' runs on this thread up to its first Await that has to wait, then returns its Task.
            For i = 0 To 3
                ListaDeTarefasDeConsumo.Add(CosumidorCalcularParcelasTPL(buffer))
            Next

            Dim ListaDeTarefasDeProducao As New Generic.List(Of Task)
            For i = 0 To 1
                ListaDeTarefasDeProducao.Add(ProdutorCarregarParcelas(buffer))
            Next

            ' T stays Nothing when the loader thread is not used, hence the check.
            If Not T Is Nothing Then Task.WaitAll(New Task() {T})
            Task.WaitAll(ListaDeTarefasDeProducao.ToArray)


            ' Completing only after every producer has finished keeps their sends from being
            ' declined. Without it, OutputAvailableAsync would never return False and the wait on
            ' the consumers would block forever.
            buffer.Complete()

            ' Aguarda a conclusão do trabalho '
            Task.WaitAll(ListaDeTarefasDeConsumo.ToArray)

            ' Continua o FLUXO para Gravar as parcelas '
            ExecutorCalculoParcela.DisparaThreadGravacaoBulk(dtParcelasCalculadas)
            ' Cleared after the save has been started; buffer is a local reference to the same
            ' block.
            Me.BufferParcelasACAlcular = Nothing
            DispararMensagemProgresso(0, 0)
            buffer = Nothing
        Catch ex As Exception
            ControladorThreads.RegistrarExceptionThread(ex, True)
        Finally
            ' Runs even when the pipeline fails, closing the connection opened in the constructor.
            If cnSql IsNot Nothing Then cnSql.Close()
        End Try

    End Function

#End Region

End Class
