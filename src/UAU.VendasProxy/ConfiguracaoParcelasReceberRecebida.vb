' Loads installment rows for batches of sales keys on background tasks and feeds them, one
' DataTable per key, to an installment calculator. PreencherParametros fixes the filters.
' ExecutaServicoConsulta polls PreencheCursorDataSet, which pops keys from
' _vendasASeremProcessadas and starts one task per key running ProcessaVendasPorParametro. Each
' task materializes fn_ReceberRecebidaGeral into SQL tables, runs the inherited
' BuscarParcelasDaVenda query over them and pushes the result onto _pilhaParcelasVendas.
' BuscarDataSetParcelasDaVenda pops from that stack after AguardarTerminoServico drains the tasks.
' AtualizarFlagVendaCalculada resets the flag for keys that never loaded. Option Compare Text
' makes = and <> on strings ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports UAU.VendasProxy.CalculoParcela
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Fiscal.AppServices.Connection
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports XArrayObject
Imports System.Threading

<ComClass()>
Partial Public Class ConfiguracaoParcelasReceberRecebida
    Inherits ConfiguracaoParcelas
    Implements IService
    ''' <summary>
    ''' Name of the first, non-null bit column in each per-task table. RetornaSintaxCriacaoTabela
    ''' declares it, the INSERT names it first so it receives the leading literal 0 of the SELECT,
    ''' and the covering index in CriaTabelaCalculoPorThread is keyed on it.
    ''' </summary>
    Protected Const CHAVEPARCELA As String = "StatusCalculoParcela_prc"

    Private _tipoDataRecebimento As Byte
    Private _CamposRecebimentoSPED As String

    ''' <summary>
    ''' Holds one loaded DataTable per sales key. Tasks push under SyncLock on the stack and
    ''' BuscarDataSetParcelasDaVenda pops under the same lock. Counts are read elsewhere without the
    ''' lock, so they can lag by a push or a pop.
    ''' </summary>
    Private _pilhaParcelasVendas As New Stack(Of DataTable)
    ''' <summary>
    ''' Running total of rows loaded across all tasks. It is updated with Interlocked.Add because
    ''' several tasks finish concurrently, and QuantidadeTotalParcelasConsultadas reports it.
    ''' </summary>
    Private _QuantidadeTotalParcelas As Integer
    ''' <summary>
    ''' Upper bound on how many keys a single refill pass in PreencheCursorDataSet turns into tasks.
    ''' </summary>
    Private Const QUANTIDADE_TASK As Integer = 25
    ''' <summary>
    ''' Refill threshold: a pass starts tasks only while fewer than this many loaded tables are
    ''' waiting on the stack, so loading stays only a little ahead of consumption.
    ''' </summary>
    Private Const REDIMENSIONAR_EM As Integer = 5
    ''' <summary>
    ''' Limit on the task list checked before each refill. When it is reached,
    ''' ExecutaServicoConsulta prunes faulted tasks. The check happens before a pass that can add up
    ''' to 25 tasks, so a pass starting at 79 can leave 104 tasks in the list.
    ''' </summary>
    Private Const QUANTIDADE_MAXIMA_THREAD As Integer = 80
    ''' <summary>
    ''' Accumulates the absolute values passed to PreencheQuantidadeTotalParcelasCalculadas, also
    ''' through Interlocked.
    ''' </summary>
    Private _QuantidadeTotalParcelasCalculadas As Integer
    ''' <summary>
    ''' Set on every pop in BuscarDataSetParcelasDaVenda. It becomes True once no keys are still
    ''' waiting in _vendasASeremProcessadas at that moment.
    ''' </summary>
    Private _terminouCarregarPilhaParcelasVendas As Boolean
    ''' <summary>
    ''' Mode string tested before waiting on the service. The only value assigned in this class is
    ''' "ReceberRecebidaComPilha", and comparisons with it ignore case.
    ''' </summary>
    Private _TipoCalculoReceberRecebida As String = "ReceberRecebidaComPilha"
    ''' <summary>
    ''' Serializes whole refill passes so keys are popped from _vendasASeremProcessadas in only one
    ''' place at a time.
    ''' </summary>
    Private _objectLock As New Object
    ''' <summary>
    ''' Pending work items. PreencheCursorDataSet pops from it, and a failing task pushes its item
    ''' back here with a higher attempt count.
    ''' </summary>
    Private _vendasASeremProcessadas As New Stack(Of VendasASeremProcessadas)

    ''' <summary>
    ''' Keys not yet loaded, indexed by ChaveVendasEmProcessamento. A task removes its key on
    ''' success or on its final failure. Loading counts as finished only when this is empty, and any
    ''' keys still present are treated as not calculated.
    ''' </summary>
    Private _vendasRestantes As New Dictionary(Of String, VendasASeremProcessadas)
    ''' <summary>
    ''' Sales keys whose calculation must be undone. AtualizarFlagVendaCalculada parses each entry
    ''' as empresa-obra/venda.
    ''' </summary>
    Private _vendasNaoCalculadas As New List(Of String)
    ''' <summary>
    ''' Tasks started by PreencheCursorDataSet. Finished tasks stay in this list until
    ''' AguardarTerminoServico takes and awaits them, and only faulted ones are pruned earlier. All
    ''' changes to the list happen under SyncLock on it.
    ''' </summary>
    Private _taskProcessamentoAtual As New List(Of Task)
    ''' <summary>
    ''' Always set to 10 by PreencherParametros, whatever the caller passes.
    ''' </summary>
    Private _QuantidadeVendasPorThread As Integer
    ''' <summary>
    ''' Thread expected to run ExecutaServicoConsulta. AguardarTerminoServico joins it with a
    ''' timeout, and TerminouDeCarregarParcelasNaTabelaTemporaria suspends the loop only when this
    ''' field is set.
    ''' </summary>
    Private _threadServico As Threading.Thread
    ''' <summary>
    ''' Read and written with Volatile because the polling thread reads it while a consumer thread
    ''' sets it. While it is True, the loop only sleeps.
    ''' </summary>
    Private _servicoSuspenso As Boolean
    ''' <summary>
    ''' Column definitions placed inside CREATE TABLE by CriaTabelaCalculoPorThread;
    ''' RetornaSintaxCriacaoTabela produces text of this shape.
    ''' </summary>
    Private _sintaxCriacaoTabela As String
    ''' <summary>
    ''' Gates AddFeedbackParaSuporte. It is True when the configuration value read in
    ''' PreencherParametros equals "SIM", in any letter case.
    ''' </summary>
    Private _gravarLog As Boolean
    ''' <summary>
    ''' Connection that every task uses for the SELECT INTO in MontaConsultaPreencherTabelaSPEDMapa.
    ''' The UPDATE in AtualizarFlagVendaCalculada also runs on it, through ConexaoCompartilhada.
    ''' </summary>
    Private _conexaoCompartilhada As IPersistence
    ''' <summary>
    ''' True only when PreencherParametros received QuantidadeVendasPorThread = 5. In that case the
    ''' SELECT INTO on the shared connection is serialized with a lock.
    ''' </summary>
    Private _ConsideraRecebimentoOperacional As Boolean
    ''' <summary>
    ''' Passed as the fourth argument of every fn_ReceberRecebidaGeral call. It stays 0 unless list
    ''' mode sets it to 1.
    ''' </summary>
    Private _indicativoParaConsiderarHistorico As Integer = 0
    ''' <summary>
    ''' Holds the text of an UPDATE statement, not a table name. It is filled by
    ''' AtualizarFlagVendaCalculada and executed right after.
    ''' </summary>
    Private _tabelaVendasNaoCalculadas As String
    ''' <summary>
    ''' Points to Me in the default constructor. The test constructor can substitute it, so
    ''' AtualizarFlagVendaCalculada reads NomeTabelaDestino through it.
    ''' </summary>
    Private _configuracao As IConfiguracaoParcelas
    ''' <summary>
    ''' Points to Me by default. Waiting and the shared connection in AtualizarFlagVendaCalculada go
    ''' through this field, so tests can replace both.
    ''' </summary>
    Private _service As IService
    ''' <summary>
    ''' Empty until PreencherParametros generates a unique name; exposed through NomeTabelaCriada.
    ''' </summary>
    Private _nomeTabelaCriada As String = ""

    ''' <summary>
    ''' Work item for one call of fn_ReceberRecebidaGeral. The key string is passed as the
    ''' function's first argument, and the counter tracks how many times loading it has failed.
    ''' </summary>
    Public Class VendasASeremProcessadas
        ''' <summary>
        ''' Starts at 0 and is raised by 1 on each failure that is retried. A failure when this is
        ''' already 5 ends the retries.
        ''' </summary>
        Public Property TentativasProcessamentoChaveVendas As Integer
        ''' <summary>
        ''' Also the key in _vendasRestantes. When a key gives up, AdicionaVendaNaoCalculadaPorChave
        ''' splits it on commas, so it may list several sales.
        ''' </summary>
        Public Property ChaveVendasEmProcessamento As String
    End Class

    ''' <summary>
    ''' Production constructor: this instance acts as its own configuration and service, with a new
    ''' SQL Server persistence as the shared connection.
    ''' </summary>
    Public Sub New()
        _conexaoCompartilhada = SqlServerPersistence.NewInstance
        _configuracao = Me
        _service = Me
    End Sub

    'Construtor criado para realizar testes unitarios
    Public Sub New(service As IService, configuration As IConfiguracaoParcelas, persistenceService As IPersistence)
        ' Any of the three collaborators may be a substitute. Nothing else is initialized here, so
        ' PreencherParametros must still run before any query is built.
        _configuracao = configuration
        _service = service
        _conexaoCompartilhada = persistenceService
    End Sub

    ''' <summary>
    ''' Validates and stores the calculation filters, then derives the per-run fields. It must run
    ''' before any query-building or task method, because they read DataVisao, EmpresaObra,
    ''' BuscaParcelasExcluidas, FiltroComplementar, UsuarioLogado and the log flag set here.
    ''' </summary>
    Public Overridable Sub PreencherParametros(DataCalculo As Date, DataVisao As Date, EmpresaObra As String, _
                                                ValorPresente As Boolean, _
                                                StatusDtConcil As Boolean, _
                                                BuscaParcelasExcluidas As Boolean, _
                                                CalculaPorDataCancel As Boolean, _
                                                ValorDeposito As Boolean, _
                                                ProcessandoMapaLucroImob As Boolean, _
                                                Optional VetorEmpresas As XArray = Nothing, _
                                                Optional tabelaRetorno As String = "", _
                                                Optional FiltroComplementar As String = "", _
                                                Optional QuantidadeVendasPorThread As Integer = 10, _
                                                Optional strNumMapaProjetos As String = "", _
                                                Optional desconsiderarParcVendaCarteira As Boolean = False)

        Dim objGerConfiguracoesUAU As New GerConfiguracoesUAU

        Try
            ExcecaoUtils.AssertNaoNulo(DataCalculo, "data de cálculo")
            ExcecaoUtils.AssertNaoNulo(DataVisao, "data de visão")
            ExcecaoUtils.AssertNaoVazio(EmpresaObra, "empresa/obra")
            ExcecaoUtils.AssertNaoNulo(ValorPresente, "valor presente")
            ExcecaoUtils.AssertNaoNulo(BuscaParcelasExcluidas, "buscar parcelas excluídas")
            ExcecaoUtils.AssertNaoNulo(CalculaPorDataCancel, "calcula por data cancelada")
            ExcecaoUtils.AssertNaoNulo(ValorDeposito, "calcula com valor depositado")
            ExcecaoUtils.AssertNaoNulo(ProcessandoMapaLucroImob, "mapa de lucro imobiliário")
            ' tabelaRetorno defaults to an empty string, yet it goes through the same
            ' AssertNaoVazio check as EmpresaObra.
            ExcecaoUtils.AssertNaoVazio(tabelaRetorno, "tabela de retorno")
            Me.EmpresaObra = EmpresaObra
            Me.DataCalculo = DataCalculo
            Me.DataVisao = DataVisao
            Me.ValorPresente = ValorPresente
            Me.ValorDeposito = ValorDeposito
            Me.StatusDtConcil = StatusDtConcil
            Me.CalculaPorDataCancel = CalculaPorDataCancel
            Me.ProcessandoMapaLucroImob = ProcessandoMapaLucroImob
            Me.FiltroComplementar = FiltroComplementar
            Me.BuscaParcelasExcluidas = BuscaParcelasExcluidas

            Me.NumMapaProjetos = strNumMapaProjetos
            ' Each call gets a fresh name. The GUID's hyphens become underscores so the result can
            ' be used as an unquoted SQL identifier: the 8-4-4-4-12 hex groups are kept, joined by
            ' underscores.
            _nomeTabelaCriada = $"fn_ReceberRecebidaGeral_{System.Guid.NewGuid().ToString().Replace("-", "_")}"
            Me.DesconsiderarParcVendaCarteira = desconsiderarParcVendaCarteira
            ' A flag derived from the batch size rather than stored as a count. For example, the
            ' default 10 gives False and 5 gives True.
            _ConsideraRecebimentoOperacional = QuantidadeVendasPorThread = 5
            _QuantidadeVendasPorThread = 10
            ' The value is compared with "SIM" under Option Compare Text, so "sim" also turns
            ' logging on.
            _gravarLog = CType(objGerConfiguracoesUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WEmDebug"), _ConfigGerais).GetInfoData.Valor_cfg = "SIM"
            Me.DefinirTabelaRetorno(tabelaRetorno)
            Me.SetVetorEmpresa(VetorEmpresas)
            ' UsuarioLogado is later embedded in the per-task table names built by
            ' ProcessaVendasPorParametro.
            Me.UsuarioLogado = UAUInfra.ContextoSeguranca.UsuarioUAU
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' List-mode setup. It runs the normal parameter fill with NumMapaProjetos empty and
    ''' desconsiderarParcVendaCarteira False, then marks results to be kept in memory and sets the
    ''' function's fourth argument to 1.
    ''' </summary>
    Public Sub ConfiguraClasseComGravaoEmLista(DataCalculo As Date, DataVisao As Date, EmpresaObra As String, _
                                                ValorPresente As Boolean, _
                                                StatusDtConcil As Boolean, _
                                                BuscaParcelasExcluidas As Boolean, _
                                                CalculaPorDataCancel As Boolean, _
                                                ValorDeposito As Boolean, _
                                                ProcessandoMapaLucroImob As Boolean, _
                                                Optional VetorEmpresas As XArray = Nothing, _
                                                Optional tabelaRetorno As String = "", _
                                                Optional FiltroComplementar As String = "", _
                                                Optional QuantidadeVendasPorThread As Integer = 10)
        PreencherParametros(DataCalculo, DataVisao, EmpresaObra, ValorPresente, StatusDtConcil, BuscaParcelasExcluidas, CalculaPorDataCancel, _
                            ValorDeposito, ProcessandoMapaLucroImob, VetorEmpresas, tabelaRetorno, FiltroComplementar, QuantidadeVendasPorThread)
        ' With this True, MontaTabelaRetorno skips creating the destination table.
        PreencherListaComParcelasEmMemoria = True
        _indicativoParaConsiderarHistorico = 1
    End Sub

    ''' <summary>
    ''' Factory for list mode. VetorEmpresas is passed as Nothing, so SetVetorEmpresa receives no
    ''' company array.
    ''' </summary>
    Public Shared Function InicializaInstanciaComGravaoEmLista(DataCalculo As Date, DataVisao As Date, EmpresaObra As String, _
                                                ValorPresente As Boolean, _
                                                StatusDtConcil As Boolean, _
                                                BuscaParcelasExcluidas As Boolean, _
                                                CalculaPorDataCancel As Boolean, _
                                                ValorDeposito As Boolean, _
                                                ProcessandoMapaLucroImob As Boolean, _
                                                Optional tabelaRetorno As String = "", _
                                                Optional FiltroComplementar As String = "", _
                                                Optional QuantidadeVendasPorThread As Integer = 10) As ConfiguracaoParcelasReceberRecebida
        Dim objConfiguracao As New ConfiguracaoParcelasReceberRecebida
        objConfiguracao.ConfiguraClasseComGravaoEmLista(DataCalculo, DataVisao, EmpresaObra, ValorPresente, StatusDtConcil, BuscaParcelasExcluidas, _
                                            CalculaPorDataCancel, ValorDeposito, ProcessandoMapaLucroImob, Nothing, _
                                            tabelaRetorno, FiltroComplementar, QuantidadeVendasPorThread)
        Return objConfiguracao
    End Function

    ''' <summary>
    ''' Builds, but does not execute, a SELECT over fn_ReceberRecebidaGeral for EmpresaObra. Single
    ''' quotes are doubled, so O'B becomes 'O''B'. DataVisao is written month first, the third
    ''' argument is 1 or 0 for BuscaParcelasExcluidas, and the fourth is the history indicator. The
    ''' leading literal 0 fills the first column of the target table.
    ''' </summary>
    Protected Overridable Function MontaConsultaPreencherTabelaTemp() As String
        Dim query As New StringBuilder

        Try
            query.Append("SELECT 0, Empresa_ven, Obra_ven, Num_ven, Multa_ven, MultaFracionada_ven, Juros_ven, CarenciaAtraso_ven, RetroagirIdx_ven, ")
            query.Append("DataBaseResiduo_ven, JurContrato_ven, GerarResiduo_ven, ReajusteAnual_ven, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_ven, CarenciaAtrasoCorrecao_Ven, CorrecaoProRata_ven, ")
            query.Append("CorrecaoAtr_ven, AniversarioContr_ven, DataCad_ven, Data_Ven, DataCancel_ven, DataCessao_ven, TemHistorico_ven, DataManutencao_ven, NumHistorico_ven, ValidaFeriado_Obr, Cod_tv, ")
            query.Append("Freq_tv, TipoInt_tv, Interv_tv, Dia_tv, TipoCont_tv, Inicio_tv, Util_tv, AntProrr_tv, Tipo_idx, TIPO_ven, Calculado_ven, Tipo_Prc, NumParc_prc, NumParcGer_prc, IdxReaj_Prc, ComoParc_Prc, ")
            query.Append("ValDescontoCusta_Prc, TotParc_Prc, ValorTaxaBol_Prc, ValDescontoImposto_Prc, JurosParc_Prc, AmortParc_Prc, GrupoIdx_Prc, Data_Prc, DtIdxParc_Prc, DtJurParc_Prc, DataPror_prc, DtParc_Prc, ")
            query.Append("BegEndParc_Prc, ValorResiduo_Prc, CobrarMulta_prc, CobrarCorrecao_prc, CobrarJurosAtr_prc, Cliente_Prc, NomeCliente_ven, DtJurosComJuros_prc, Cap_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, ")
            query.Append("CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoCondicional_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, CapDescontoCusta_prc, ObraFiscal_ven, ValorTot_Ven, Acrescimo_Ven, ")
            query.Append("Desconto_ven, AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CapRepasse_prc, CorrecaoCrescente_ven, SPEDPisCofins_ven, ")
            query.Append("ValProvisaoCurto_ven, ValProvisaoLongo_Ven, CorrecaoAtrasoPerson_ven, PorcSegJuros_prc, DataSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, ")
            query.Append("CobrarJurosProRataPrimeiroMes_prc, Valor_PrcVenda, ValorCorrecao_PrcVenda, ValorCorrecaoAtr_PrcVenda, ValorJurosParc_PrcVenda, ValorMulta_PrcVenda, ValorJuros_PrcVenda, ")
            query.Append("ValorAcres_PrcVenda, ValorDesconto_PrcVenda, ValorDescontoCondicional_PrcVenda, VlCorrecaoEmb_PrcVenda, VlJurosParcEmb_PrcVenda, VlrDescAdiant_PrcVenda, TotPrinc, VlrPrincipal_PrcVenda, Status_ven, JurosAnual_ven, ")
            query.Append("PeriodoMesJuros_ven, ParcelaReceberExcluidaVendaCancelada_prc, DataProrrogacao_prc, AnteciparCorrecaoProxPer_ven, NumCtp_Prc, DataCad_Prc, DataIniPeriodoAluguel_prc ")
            query.AppendFormat("FROM fn_ReceberRecebidaGeral ('{0}','{1}',{2},{3}) AS fn_ReceberRecebidaGeral", Replace(EmpresaObra, "'", "''"), _
                                                     DataVisao.ToString("MM/dd/yyyy"), IIf(BuscaParcelasExcluidas, "1", "0"), _indicativoParaConsiderarHistorico)
            ' FiltroComplementar is appended verbatim, so it must be a valid SQL predicate written
            ' against the fn_ReceberRecebidaGeral alias.
            If Not String.IsNullOrEmpty(FiltroComplementar) Then
                query.AppendFormat(" WHERE {0}", FiltroComplementar)
            End If

            Return query.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Overridable hook that records where results go. PreencherParametros calls it before
    ''' SetVetorEmpresa.
    ''' </summary>
    Protected Overridable Sub DefinirTabelaRetorno(TabelaRetono As String)
        Me.nomeTabelaRetorno = TabelaRetono
    End Sub

    Public Property VendasNaoCalculadasList As List(Of String)
        Get
            Return _vendasNaoCalculadas
        End Get
        Set(value As List(Of String))
            _vendasNaoCalculadas = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the UPDATE statement built by AtualizarFlagVendaCalculada. It is Nothing until that
    ''' method finds at least one key.
    ''' </summary>
    Public ReadOnly Property TabelaVendasNaoCalculadas As String
        Get
            Return _tabelaVendasNaoCalculadas
        End Get
    End Property

    ''' <summary>
    ''' Empty until PreencherParametros generates the GUID-based name.
    ''' </summary>
    Public Overrides ReadOnly Property NomeTabelaCriada As String
        Get
            Return _nomeTabelaCriada
        End Get
    End Property

    ''' <summary>
    ''' Stores a column expression rewritten from parcel columns to percentage columns. The getter
    ''' returns the rewritten text, not what was assigned.
    ''' </summary>
    Public Overridable Property RecebimentoOperacional As String
        Get
            Return _CamposRecebimentoSPED
        End Get
        Set(value As String)
            ' Each step lowercases the text again before the next replacement, so earlier
            ' replacements come out lowercase and only the last one keeps its casing. For example,
            ' "ValorJuros_Prc+ValorMulta_Prc" is stored as
            ' "percentjuratr_rpd+PercentMultaAtr_Rpd". The order is harmless because every stem
            ' here is followed directly by "_prc", so ValorCorrecao_Prc cannot match inside
            ' ValorCorrecaoAtr_Prc.
            Dim newValue As String
            newValue = Replace(LCase(value), LCase("ValPrincipalReal_Prc"), "PercentPrinc_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValJurosReal_Prc"), "PercentJurComp_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorCorrecao_Prc"), "PercentCorr_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorTaxaBol_prc"), "PercentTaxaBol_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorAcres_Prc"), "PercentAcres_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValDescontoCusta_prc"), "PercentDescontoCusta_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorJuros_Prc"), "PercentJurAtr_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorMulta_Prc"), "PercentMultaAtr_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorCorrecaoAtr_Prc"), "PercentCorrAtr_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorDesconto_Prc"), "PercentDesc_Rpd")
            newValue = Replace(LCase(newValue), LCase("ValorDescontoCondicional_Prc"), "PercentDescontoCondicional_rpd")
            _CamposRecebimentoSPED = newValue
        End Set
    End Property

    Public Property TipoDataRecebimento As Byte
        Get
            Return _tipoDataRecebimento
        End Get
        Set(value As Byte)
            _tipoDataRecebimento = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the column list for the per-task tables. A third argument names the column while its
    ''' type is taken from the named table's existing column; for example, VlJuros_Rec in Recebidas
    ''' gives JurContrato_ven. The names here must match the INSERT list in
    ''' GravaParcelasConsultadasNaFuncaoEmTabelaIntermediaria and the columns in the covering index.
    ''' </summary>
    Private Function RetornaSintaxCriacaoTabela() As String
        Dim tabelaReceberRecebida As New GerTabelaTemporaria
        ' Declared NaoNulo, so every inserted row must supply a value, which the SELECT does with
        ' a literal 0.
        tabelaReceberRecebida.AddColuna(CHAVEPARCELA, TipoColunaSQL.bit, -1, AceiteColunaSQL.NaoNulo)
        tabelaReceberRecebida.AddColunaExiste("Empresa_ven", "Vendas", , AceiteColunaSQL.NaoNulo)
        tabelaReceberRecebida.AddColunaExiste("Obra_Ven", "Vendas", , AceiteColunaSQL.NaoNulo)
        tabelaReceberRecebida.AddColunaExiste("Num_Ven", "Vendas", , AceiteColunaSQL.NaoNulo)
        tabelaReceberRecebida.AddColunaExiste("Multa_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("MultaFracionada_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Juros_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CarenciaAtraso_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("RetroagirIdx_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataBaseResiduo_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlJuros_Rec", "Recebidas", "JurContrato_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("GerarResiduo_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ReajusteAnual_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CobrarJurosRecPosChave_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("AntecipaCorrecao_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CarenciaAtrasoCorrecao_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlCorrecao_Rec", "Recebidas", "CorrecaoProRata_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlCorrecaoAtr_Rec", "Recebidas", "CorrecaoAtr_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Valor_Rec", "Recebidas", "AniversarioContr_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataCad_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Data_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataCancel_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataCessao_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        ' Added with AddColuna as plain bit columns rather than copied from an existing table,
        ' like Calculado_ven and TIPO_ven below.
        tabelaReceberRecebida.AddColuna("TemHistorico_ven", TipoColunaSQL.bit, -1, AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataCad_vhist", "VendaHist", "DataManutencao_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Num_vhist", "VendaHist", "NumHistorico_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValidaFeriado_Obr", "Obras", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("cod_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("freq_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("TipoInt_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("interv_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("dia_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("TipoCont_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("inicio_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("util_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("AntProrr_tv", "TipoVenc", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Tipo_idx", "Indices", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColuna("Calculado_ven", TipoColunaSQL.bit, -1, AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColuna("TIPO_ven", TipoColunaSQL.bit, -1, AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Tipo_Prc", "ContasReceber", "Tipo_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("NumParc_Prc", "ContasReceber", "NumParc_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("NumParcGer_Prc", "ContasReceber", "NumParcGer_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("IdxReaj_Prc", "ContasReceber", "IdxReaj_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ComoParc_Prc", "ContasReceber", "ComoParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Valor_Prc", "ContasReceber", "Valor_PrcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValDescontoCusta_prc", "ContasReceber", "ValDescontoCusta_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("TotParc_Prc", "ContasReceber", "TotParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValorTaxaBol_prc", "ContasReceber", "ValorTaxaBol_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValDescontoImposto_prc", "ContasReceber", "ValDescontoImposto_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("JurosParc_Prc", "ContasReceber", "JurosParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("AmortParc_Prc", "ContasReceber", "AmortParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("GrupoIdx_Prc", "ContasReceber", "GrupoIdx_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Data_Prc", "ContasReceber", "Data_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DtIdxParc_Prc", "ContasReceber", "DtIdxParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DtJurParc_Prc", "ContasReceber", "DtJurParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataPror_Prc", "ContasReceber", "DataPror_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DtParc_Prc", "ContasReceber", "DtParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("BegEndParc_Prc", "ContasReceber", "BegEndParc_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValorResiduo_Prc", "ContasReceber", "ValorResiduo_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CobrarMulta_prc", "ContasReceber", "CobrarMulta_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CobrarCorrecao_prc", "ContasReceber", "CobrarCorrecao_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CobrarJurosAtr_prc", "ContasReceber", "CobrarJurosAtr_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Cliente_Prc", "ContasReceber", "Cliente_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("nome_pes", "Pessoas", "NomeCliente_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlCorrecao_Rec", "Recebidas", "ValorCorrecao_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlCorrecaoAtr_Rec", "Recebidas", "ValorCorrecaoAtr_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlJurosParc_Rec", "Recebidas", "ValorJurosParc_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlMulta_Rec", "Recebidas", "ValorMulta_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlJuros_Rec", "Recebidas", "ValorJuros_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlAcres_Rec", "Recebidas", "ValorAcres_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlDesconto_Rec", "Recebidas", "ValorDesconto_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValDescontoCondicional_Rec", "Recebidas", "ValorDescontoCondicional_PrcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlCorrecaoEmb_Rec", "Recebidas", "VlCorrecaoEmb_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlJurosParcEmb_Rec", "Recebidas", "VlJurosParcEmb_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("VlrDescAdiant_Rec", "Recebidas", "VlrDescAdiant_prcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Valor_Rec", "Recebidas", "TotPrinc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DtJurosComJuros_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Cap_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapCorrecaoAtr_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapJuros_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapCorrecao_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapMulta_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapJurosAtr_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapAcrescimo_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapDesconto_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapDescontoCondicional_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapDescontoAntec_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapTaxaBol_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapDescontoCusta_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ObraFiscal_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValorTot_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Acrescimo_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Desconto_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("AntecipaJurosLinear_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("PeriodoMesReajuste_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ZerarCorrecaoNegativa_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("JuroAtrasoMensal_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CapRepasse_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CorrecaoCrescente_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("SPEDPisCofins_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValProvisaoCurto_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValProvisaoLongo_Ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CorrecaoAtrasoPerson_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("ValorConf_Rec", "Recebidas", "VlrPrincipal_PrcVenda", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("PorcSegJuros_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataSegJuros_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CarenciaAtraso_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CarenciaAtrasoCorrecao_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CobrarJurosProRata_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("CobrarJurosProRataPrimeiroMes_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("Status_Ven", "Vendas", "StatusVenda_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("JurosAnual_ven", "Vendas", "JurosAnual_ven", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("PeriodoMesJuros_ven", "Vendas", "PeriodoMesJuros_ven", AceiteColunaSQL.Nulo)
        ' Same source column as CobrarCorrecao_prc above, but under a different name, so both
        ' columns exist. DataPror_prc and ValorConf_Rec are reused the same way.
        tabelaReceberRecebida.AddColunaExiste("CobrarCorrecao_prc", "ContasReceber", "ParcelaReceberExcluidaVendaCancelada_prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataPror_prc", "ContasReceber", "DataProrrogacao_Prc", AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("AnteciparCorrecaoProxPer_ven", "Vendas", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("NumCtp_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataCad_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        tabelaReceberRecebida.AddColunaExiste("DataIniPeriodoAluguel_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
        ' Not in the INSERT list, so it stays NULL in the per-task table; declaring it Nulo is
        ' what lets the insert succeed.
        tabelaReceberRecebida.AddColunaExiste("ValorConf_Rec", "Recebidas", "RecebimentoOperacional", AceiteColunaSQL.Nulo)

        Return tabelaReceberRecebida.RetornaSintaxeSQL()
    End Function

    ''' <summary>
    ''' Sends feedback only when the debug configuration flag is on. PreencheCursorDataSet calls
    ''' OnFeedBack directly, so its messages are not gated.
    ''' </summary>
    Private Sub AddFeedbackParaSuporte(feedback As String)
        Try
            If _gravarLog Then
                OnFeedBack(feedback)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Creates a table in the dbo schema plus two nonclustered indexes on the given connection.
    ''' Because the table is not temporary, ProcessaVendasPorParametro drops it explicitly.
    ''' </summary>
    Private Sub CriaTabelaCalculoPorThread(nomeTabela As String, conexao As IPersistence)
        Dim stringSql As New StringBuilder
        Dim tabelaReceberRecebida As New GerTabelaTemporaria
        Try
            stringSql.AppendFormat("CREATE TABLE dbo.{0}({1})", nomeTabela, _sintaxCriacaoTabela)
            conexao.Execute(stringSql.ToString)
            stringSql = New StringBuilder
            ' Removing "#" from the table name lets the same method accept a temp-table name,
            ' since the index name cannot contain it. The first index covers the parcel key from
            ' company to generated parcel number.
            stringSql.AppendFormat("CREATE NONCLUSTERED INDEX [{0}] ON [dbo].[{1}] ", nomeTabela.Replace("#", ""), nomeTabela)
            stringSql.Append("(Empresa_ven, Obra_Ven, Num_Ven, Tipo_Prc, NumParc_prc, NumParcGer_prc) ")
            conexao.Execute(stringSql.ToString)
            stringSql = New StringBuilder
            ' The second index is keyed on the two status flags and includes the columns read by
            ' the parcel query. Queries filtering on those flags can then read those columns from
            ' the index alone.
            stringSql.AppendFormat("CREATE NONCLUSTERED INDEX [{0}] ON [dbo].[{1}] ", nomeTabela.Replace("#", "") & "ComInclude", nomeTabela)
            stringSql.Append(" (StatusCalculoParcela_prc,Calculado_ven) ")
            stringSql.Append(" INCLUDE (Empresa_ven,Obra_Ven,Num_Ven,Tipo_Prc,NumParc_prc,NumParcGer_prc,ComoParc_Prc,ValDescontoCusta_Prc,TotParc_Prc,JurosParc_Prc,AmortParc_Prc,Data_Prc,DtJurParc_Prc,DataPror_prc, DtParc_Prc,BegEndParc_Prc,ValorJurosParc_prcVenda,VlrDescAdiant_prcVenda,DtJurosComJuros_Prc,PorcSegJuros_prc,DataSegJuros_prc,CarenciaAtraso_prc,CobrarJurosProRata_prc,CobrarJurosProRataPrimeiroMes_prc) ")
            conexao.Execute(stringSql.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the inherited BuscarParcelasDaVenda with False and the intermediate table name,
    ''' logging the SQL it gets back. The Object result is returned as String through an implicit
    ''' conversion.
    ''' </summary>
    Private Function MontaConsultaParcelasASeremProcessadasAdicionandoRegrasDeNegocio(tabelaComResultadoDaFuncao As String) As String
        Dim stringSql As Object = BuscarParcelasDaVenda(False, tabelaComResultadoDaFuncao)
        AddFeedbackParaSuporte(String.Format("Realizando Consulta buscarParcelas {0}", stringSql))
        Return stringSql
    End Function

    ''' <summary>
    ''' Creates the indexed per-task table and fills it with INSERT ... SELECT. The INSERT lists
    ''' columns explicitly, but the SELECT is a SELECT * over the table made by
    ''' MontaConsultaPreencherTabelaSPEDMapa, so values map by position. That SELECT list and this
    ''' column list must keep the same order and count; for example, Status_ven feeds
    ''' StatusVenda_ven.
    ''' </summary>
    Private Sub GravaParcelasConsultadasNaFuncaoEmTabelaIntermediaria(persistence As IPersistence, nomeTabelaACriar As String, stringParcelasConsultadas As String)
        Dim queryStr As New StringBuilder

        CriaTabelaCalculoPorThread(nomeTabelaACriar, persistence)

        queryStr.AppendFormat("INSERT INTO {0} ", nomeTabelaACriar)
        queryStr.AppendFormat("({0}, Empresa_ven, Obra_ven, Num_ven, Multa_ven, MultaFracionada_ven, Juros_ven, CarenciaAtraso_ven, RetroagirIdx_ven, DataBaseResiduo_ven, JurContrato_ven, GerarResiduo_ven, ", CHAVEPARCELA)
        queryStr.Append("ReajusteAnual_ven, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_ven, CarenciaAtrasoCorrecao_Ven, CorrecaoProRata_ven, CorrecaoAtr_ven, AniversarioContr_ven, DataCad_ven, Data_Ven, ")
        queryStr.Append("DataCancel_ven, DataCessao_ven, TemHistorico_ven, DataManutencao_ven, NumHistorico_ven, ValidaFeriado_Obr, Cod_tv, Freq_tv, TipoInt_tv, Interv_tv, Dia_tv, TipoCont_tv, Inicio_tv, ")
        queryStr.Append("Util_tv, AntProrr_tv, Tipo_idx, TIPO_ven, Calculado_ven, Tipo_Prc, NumParc_prc, NumParcGer_prc, IdxReaj_Prc, ComoParc_Prc, ValDescontoCusta_Prc, TotParc_Prc, ValorTaxaBol_Prc, ")
        queryStr.Append("ValDescontoImposto_Prc, JurosParc_Prc, AmortParc_Prc, GrupoIdx_Prc, Data_Prc, DtIdxParc_Prc, DtJurParc_Prc, DataPror_prc, DtParc_Prc, BegEndParc_Prc, ValorResiduo_Prc, CobrarMulta_prc, ")
        queryStr.Append("CobrarCorrecao_prc, CobrarJurosAtr_prc, Cliente_Prc, NomeCliente_ven, DtJurosComJuros_prc, Cap_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, ")
        queryStr.Append("CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoCondicional_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, CapDescontoCusta_prc, ObraFiscal_ven, ValorTot_Ven, Acrescimo_Ven, Desconto_ven, AntecipaJurosLinear_ven, ")
        queryStr.Append("PeriodoMesReajuste_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CapRepasse_prc, CorrecaoCrescente_ven, SPEDPisCofins_ven, ValProvisaoCurto_ven, ValProvisaoLongo_Ven, ")
        queryStr.Append("CorrecaoAtrasoPerson_ven, PorcSegJuros_prc, DataSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, CobrarJurosProRataPrimeiroMes_prc, Valor_PrcVenda, ")
        queryStr.Append("ValorCorrecao_PrcVenda, ValorCorrecaoAtr_PrcVenda, ValorJurosParc_PrcVenda, ValorMulta_PrcVenda, ValorJuros_PrcVenda, ValorAcres_PrcVenda, ValorDesconto_PrcVenda, ValorDescontoCondicional_PrcVenda, VlCorrecaoEmb_PrcVenda, ")
        queryStr.Append("VlJurosParcEmb_PrcVenda, VlrDescAdiant_PrcVenda, TotPrinc, VlrPrincipal_PrcVenda, StatusVenda_ven, JurosAnual_ven, PeriodoMesJuros_ven, ParcelaReceberExcluidaVendaCancelada_prc, DataProrrogacao_prc, ")
        queryStr.Append("AnteciparCorrecaoProxPer_ven, NumCtp_Prc, DataCad_Prc, DataIniPeriodoAluguel_Prc) ")

        ' The "Thread id" in the log is actually the unique table name, which is what identifies a
        ' task in the messages.
        AddFeedbackParaSuporte(String.Format("Thread id {0} Criando datatable {1}  {2}", nomeTabelaACriar, queryStr.ToString, stringParcelasConsultadas))

        ' Runs on the task's own connection, so the CREATE and the INSERT of different tasks do
        ' not share a session.
        persistence.Execute(String.Format("{0}  {1}", queryStr.ToString, stringParcelasConsultadas))
        queryStr.Clear()
        queryStr = Nothing
    End Sub


    ''' <summary>
    ''' Not only builds a query: the call below runs a SELECT INTO that creates and fills
    ''' nomeDaTabelaGeradaPelaFuncao on the shared connection. The returned text only reads that
    ''' table back.
    ''' </summary>
    Private Function MontaConsultaVendasPorParametro(nomeDaTabelaGeradaPelaFuncao As String, vendasParametro As String) As String
        Dim stringSql As Object = MontaConsultaPreencherTabelaSPEDMapa(vendasParametro, "Fn_ReceberRecebidaGeral", nomeDaTabelaGeradaPelaFuncao)
        AddFeedbackParaSuporte(String.Format("Thread id {0} realizando consultaPreenchimentoTabelaSped  {1}", nomeDaTabelaGeradaPelaFuncao, stringSql))
        Return stringSql
    End Function

    ''' <summary>
    ''' Loads one work item end to end and never returns a value. On success, its DataTable is on
    ''' the stack and its key is gone from _vendasRestantes. On failure, the item is either pushed
    ''' back for another attempt or, at the fifth retry count, recorded as not calculated and
    ''' thrown.
    ''' </summary>
    Private Sub ProcessaVendasPorParametro(vendasEmProcessamento As VendasASeremProcessadas)
        Dim tabela As New RecordsetClass

        Dim persistenceThread As IPersistence

        ' Two different GUIDs keep the intermediate and auxiliary tables distinct even for the
        ' same user. Dots and hyphens in the login are replaced, so x.y-z becomes x_y_z.
        Dim nomeTabelaIntermediaria As Object = String.Format("TabelaCalculoThread{0}{1}", UsuarioLogado.Replace(".", "_").Replace("-", "_"), System.Guid.NewGuid().ToString.Replace("-", "_"))
        Dim nomeTabelaAuxiliarPreenchimentoTabProtheus As Object = String.Format("TabelaCalculoThread{0}{1}", UsuarioLogado.Replace(".", "_").Replace("-", "_"), System.Guid.NewGuid().ToString.Replace("-", "_"))
        Try
            ' A new connection per task, unlike the shared one used for the SELECT INTO.
            persistenceThread = SqlServerPersistence.NewInstance

            Dim stringSql As String

            ' Montando a consulta para buscar as vendas parâmetros já que em um primeiro momento preenchemos uma tabela intermediaria
            stringSql = MontaConsultaVendasPorParametro(nomeTabelaAuxiliarPreenchimentoTabProtheus, vendasEmProcessamento.ChaveVendasEmProcessamento)
            'Necessário gravar a consulta do primeiro parametro na tabela número um
            GravaParcelasConsultadasNaFuncaoEmTabelaIntermediaria(persistenceThread, nomeTabelaIntermediaria, stringSql)
            ' Monta a consulta de parcelas que levem em consideração as regras de negócio
            Dim queryMontaParcelas As Object = MontaConsultaParcelasASeremProcessadasAdicionandoRegrasDeNegocio(nomeTabelaIntermediaria)
            'Busca o dataTable
            Dim dataTableParaCalculo As DataTable = persistenceThread.RetornaDataTableFromSQL(queryMontaParcelas)
            ' Counts every row loaded, including keys that produced no rows, which add 0.
            Interlocked.Add(_QuantidadeTotalParcelas, dataTableParaCalculo.Rows.Count)
            'Excluindo tabela temporaria
            persistenceThread.Execute($"DROP TABLE  {nomeTabelaIntermediaria}")
            ' Both tables are dropped once the DataTable is in memory, so nothing left in the
            ' database is needed by the consumer.
            persistenceThread.Execute($"DROP TABLE  {nomeTabelaAuxiliarPreenchimentoTabProtheus}")

            'Financeiro foi implementado para preencher do trás para frente, devido a isso lógica para respeitar a ordenação gravada na consulta
            If dataTableParaCalculo.Rows.Count > 0 Then
                SyncLock _pilhaParcelasVendas
                    _pilhaParcelasVendas.Push(dataTableParaCalculo)
                End SyncLock
            End If

            ' Removing the key after the push means that once _vendasRestantes is empty, every
            ' successful table is already on the stack.
            SyncLock _vendasRestantes
                If _vendasRestantes.ContainsKey(vendasEmProcessamento.ChaveVendasEmProcessamento) Then
                    _vendasRestantes.Remove(vendasEmProcessamento.ChaveVendasEmProcessamento)
                End If
            End SyncLock

        Catch ex As Exception
            ' A failure can happen before either table exists, so drop errors are swallowed. This
            ' also covers the case where the connection itself was never obtained.
            Try
                persistenceThread.Execute($"DROP TABLE  {nomeTabelaIntermediaria}")
                persistenceThread.Execute($"DROP TABLE  {nomeTabelaAuxiliarPreenchimentoTabProtheus}")
            Catch ex2 As Exception

            End Try
            AddFeedbackParaSuporte(String.Format("Thread id {0} disparando erro em dataset, tentativa {1} {2} trace {3}", nomeTabelaIntermediaria, vendasEmProcessamento.TentativasProcessamentoChaveVendas, ex.Message, ex.StackTrace))
            ' With the counter starting at 0, a key that keeps failing runs six times (counts 0
            ' through 5) before it gives up.
            If vendasEmProcessamento.TentativasProcessamentoChaveVendas = 5 Then
                SyncLock _vendasRestantes
                    If _vendasRestantes.ContainsKey(vendasEmProcessamento.ChaveVendasEmProcessamento) Then
                        _vendasRestantes.Remove(vendasEmProcessamento.ChaveVendasEmProcessamento)
                        ' The key is recorded as not calculated only if it was still pending, so a
                        ' duplicate work item cannot add it twice.
                        AdicionaVendaNaoCalculadaPorChave(vendasEmProcessamento.ChaveVendasEmProcessamento)
                    End If
                End SyncLock
                ' This exception faults the task. ExecutaServicoConsulta may prune it, otherwise
                ' AguardarTerminoServico sees it through Task.WhenAll and rethrows.
                Throw New ArgumentException(String.Format("Thread id {0} erro na chamada da função argumentos {1} mensagem original {2} em {3}", nomeTabelaIntermediaria, vendasEmProcessamento.ChaveVendasEmProcessamento, ex.Message, ex.StackTrace))
            Else
                SyncLock _vendasASeremProcessadas
                    AddFeedbackParaSuporte(String.Format("Thread id {0} adicionando chave {1} para nova tentativa", nomeTabelaIntermediaria, vendasEmProcessamento))
                    ' The same item object is reused with a higher count and picked up by a later
                    ' refill pass.
                    vendasEmProcessamento.TentativasProcessamentoChaveVendas += 1
                    _vendasASeremProcessadas.Push(vendasEmProcessamento)
                End SyncLock
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Endless polling loop for the service thread, run every 500 ms. It exits only by an
    ''' exception; suspension makes it sleep without refilling.
    ''' </summary>
    Private Sub ExecutaServicoConsulta()
        Try
            While True
                If Volatile.Read(_servicoSuspenso) Then
                    Threading.Thread.Sleep(500)
                    Continue While
                End If
                AddFeedbackParaSuporte(String.Format("Realizando Execução de serviço de consulta valor de redimensionar {0}", _pilhaParcelasVendas.Count))
                ' Only faulted tasks are removed. Tasks that completed normally stay counted until
                ' AguardarTerminoServico takes them.
                If _taskProcessamentoAtual.Count >= QUANTIDADE_MAXIMA_THREAD Then
                    SyncLock _taskProcessamentoAtual
                        _taskProcessamentoAtual.RemoveAll(Function(item) item.IsFaulted)
                    End SyncLock
                End If
                ' A refill happens only when fewer than 5 tables are waiting and fewer than 80
                ' tasks are listed. Both counts are read without locks.
                PreencheCursorDataSet(_pilhaParcelasVendas.Count < REDIMENSIONAR_EM AndAlso _taskProcessamentoAtual.Count < QUANTIDADE_MAXIMA_THREAD)
                Threading.Thread.Sleep(500)
            End While
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The first loop waits, in 500 ms joins on the service thread, while keys remain, no table is
    ''' ready yet, and some but not the maximum number of tasks are listed. It then awaits and
    ''' removes every listed task.
    ''' </summary>
    Private Sub AguardarTerminoServico() Implements IService.AguardarTerminoServico
        While _vendasASeremProcessadas.Count > 0 AndAlso _pilhaParcelasVendas.Count = 0 AndAlso _taskProcessamentoAtual.Count > 0 AndAlso _taskProcessamentoAtual.Count < QUANTIDADE_MAXIMA_THREAD
            AddFeedbackParaSuporte(String.Format("Aguardando execução de serviço {0}", _pilhaParcelasVendas.Count))
            If _threadServico IsNot Nothing Then
                _threadServico.Join(500)
            End If
        End While
        Try
            ' The wait runs while holding the task-list lock, so PreencheCursorDataSet cannot add
            ' tasks until it ends. The tasks themselves never take this lock.
            SyncLock _taskProcessamentoAtual
                If _taskProcessamentoAtual.Count > 0 Then
                    Dim taskQueryAtual As IEnumerable(Of Task) = _taskProcessamentoAtual.ToList
                    ' The tasks are removed before waiting, so a failure does not leave them
                    ' listed and they are not awaited twice.
                    _taskProcessamentoAtual.RemoveRange(0, taskQueryAtual.Count)
                    ' If any task faulted, for example on its final retry, Wait throws an
                    ' AggregateException that reaches the Catch.
                    Task.WhenAll(taskQueryAtual).Wait()
                End If
            End SyncLock
        Catch ex As Exception
            SyncLock _taskProcessamentoAtual
                ' On failure, the whole list is cleared and the exception propagates to the
                ' caller, which is a consumer such as BuscarDataSetParcelasDaVenda.
                _taskProcessamentoAtual.Clear()
            End SyncLock
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' One refill pass. When asked to redimension and keys are pending, it pops up to 25 keys and
    ''' starts a task for each.
    ''' </summary>
    Private Sub PreencheCursorDataSet(redimensionar As Boolean)
        Try
            SyncLock _objectLock
                If _vendasASeremProcessadas.Count > 0 Then
                    If redimensionar Then
                        ' A full collection before a new batch, since each task will load a
                        ' DataTable.
                        GC.Collect()
                        For i = 1 To QUANTIDADE_TASK
                            Dim chaveItem As VendasASeremProcessadas
                            ' Pops happen only here under _objectLock, so each popped key goes to
                            ' exactly one task even while failing tasks push retries.
                            If _vendasASeremProcessadas.Count = 0 Then Exit For
                            SyncLock _vendasASeremProcessadas
                                ' chaveItem is declared inside the loop body, so each lambda below
                                ' captures its own item rather than the last one popped.
                                chaveItem = _vendasASeremProcessadas.Pop
                            End SyncLock
                            If chaveItem Is Nothing Then Continue For
                            OnFeedBack(String.Format("Chave processada {0}", chaveItem.ChaveVendasEmProcessamento))
                            SyncLock _taskProcessamentoAtual
                                _taskProcessamentoAtual.Add(Task.Run(Sub() Me.ProcessaVendasPorParametro(chaveItem)))
                            End SyncLock
                        Next
                    End If
                End If
            End SyncLock
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Materializes fn_ReceberRecebidaGeral, or another function named by nomeFuncao with the same
    ''' parameters, into nomeTabela on the shared connection. It returns a SELECT from that table
    ''' with FiltroComplementar. The first column is aliased calculo, and its column order is the
    ''' one the per-task INSERT depends on.
    ''' </summary>
    Protected Function MontaConsultaPreencherTabelaSPEDMapa(strObra As String, nomeFuncao As String, nomeTabela As String) As String
        Dim query As New StringBuilder

        Try
            query.Append("SELECT 0 as calculo, Empresa_ven, Obra_ven, Num_ven, Multa_ven, MultaFracionada_ven, Juros_ven, CarenciaAtraso_ven, RetroagirIdx_ven, ")
            query.Append("DataBaseResiduo_ven, JurContrato_ven, GerarResiduo_ven, ReajusteAnual_ven, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_ven, CarenciaAtrasoCorrecao_Ven, CorrecaoProRata_ven, ")
            query.Append("CorrecaoAtr_ven, AniversarioContr_ven, DataCad_ven, Data_Ven, DataCancel_ven, DataCessao_ven, TemHistorico_ven, DataManutencao_ven, NumHistorico_ven, ValidaFeriado_Obr, Cod_tv, ")
            query.Append("Freq_tv, TipoInt_tv, Interv_tv, Dia_tv, TipoCont_tv, Inicio_tv, Util_tv, AntProrr_tv, Tipo_idx, TIPO_ven, Calculado_ven, Tipo_Prc, NumParc_prc, NumParcGer_prc, IdxReaj_Prc, ComoParc_Prc, ")
            query.Append("ValDescontoCusta_Prc, TotParc_Prc, ValorTaxaBol_Prc, ValDescontoImposto_Prc, JurosParc_Prc, AmortParc_Prc, GrupoIdx_Prc, Data_Prc, DtIdxParc_Prc, DtJurParc_Prc, DataPror_prc, DtParc_Prc, ")
            query.Append("BegEndParc_Prc, ValorResiduo_Prc, CobrarMulta_prc, CobrarCorrecao_prc, CobrarJurosAtr_prc, Cliente_Prc, NomeCliente_ven, DtJurosComJuros_prc, Cap_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, ")
            query.Append("CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoCondicional_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, CapDescontoCusta_prc, ObraFiscal_ven, ValorTot_Ven, Acrescimo_Ven, ")
            query.Append("Desconto_ven, AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CapRepasse_prc, CorrecaoCrescente_ven, SPEDPisCofins_ven, ")
            query.Append("ValProvisaoCurto_ven, ValProvisaoLongo_Ven, CorrecaoAtrasoPerson_ven, PorcSegJuros_prc, DataSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, ")
            query.Append("CobrarJurosProRataPrimeiroMes_prc, Valor_PrcVenda, ValorCorrecao_PrcVenda, ValorCorrecaoAtr_PrcVenda, ValorJurosParc_PrcVenda, ValorMulta_PrcVenda, ValorJuros_PrcVenda, ")
            query.Append("ValorAcres_PrcVenda, ValorDesconto_PrcVenda, ValorDescontoCondicional_PrcVenda, VlCorrecaoEmb_PrcVenda, VlJurosParcEmb_PrcVenda, VlrDescAdiant_PrcVenda, TotPrinc, VlrPrincipal_PrcVenda, Status_ven, JurosAnual_ven, ")
            query.Append("PeriodoMesJuros_ven, ParcelaReceberExcluidaVendaCancelada_prc, DataProrrogacao_prc, AnteciparCorrecaoProxPer_ven, NumCtp_Prc, DataCad_Prc, DataIniPeriodoAluguel_prc ")
            query.AppendFormat("FROM {3} ('{0}','{1}',{2},{4}) AS fn_ReceberRecebidaGeral", Replace(strObra, "'", "''"), _
                                                     DataVisao.ToString("MM/dd/yyyy"), IIf(BuscaParcelasExcluidas, "1", "0"), nomeFuncao, _indicativoParaConsiderarHistorico)

            ' In this mode tasks run the SELECT INTO one at a time on the shared connection.
            ' Otherwise they call Execute on it concurrently without the lock.
            If _ConsideraRecebimentoOperacional Then

                SyncLock _conexaoCompartilhada
                    _conexaoCompartilhada.Execute($"SELECT * INTO {nomeTabela} FROM ({query.ToString}) tabela")
                End SyncLock

            Else
                _conexaoCompartilhada.Execute($"SELECT * INTO {nomeTabela} FROM ({query.ToString}) tabela")
            End If

            query.Clear()
            ' The read-back keeps the fn_ReceberRecebidaGeral alias, so a FiltroComplementar
            ' written against the function's alias works unchanged.
            query.Append($"SELECT * FROM {nomeTabela} AS fn_ReceberRecebidaGeral")
            If Not String.IsNullOrEmpty(FiltroComplementar) Then
                query.AppendFormat(" WHERE {0}", FiltroComplementar)
            End If

            Return query.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a query straight over fn_ReceberRecebidaGeral for the given obra without
    ''' materializing anything, the same as MontaConsultaPreencherTabelaTemp but with strObra in
    ''' place of EmpresaObra.
    ''' </summary>
    Protected Function MontaConsultaPreencherTabelaSPEDMapa(strObra As String) As String
        Dim query As New StringBuilder

        Try
            query.Append("SELECT 0, Empresa_ven, Obra_ven, Num_ven, Multa_ven, MultaFracionada_ven, Juros_ven, CarenciaAtraso_ven, RetroagirIdx_ven, ")
            query.Append("DataBaseResiduo_ven, JurContrato_ven, GerarResiduo_ven, ReajusteAnual_ven, CobrarJurosRecPosChave_Ven, AntecipaCorrecao_ven, CarenciaAtrasoCorrecao_Ven, CorrecaoProRata_ven, ")
            query.Append("CorrecaoAtr_ven, AniversarioContr_ven, DataCad_ven, Data_Ven, DataCancel_ven, DataCessao_ven, TemHistorico_ven, DataManutencao_ven, NumHistorico_ven, ValidaFeriado_Obr, Cod_tv, ")
            query.Append("Freq_tv, TipoInt_tv, Interv_tv, Dia_tv, TipoCont_tv, Inicio_tv, Util_tv, AntProrr_tv, Tipo_idx, TIPO_ven, Calculado_ven, Tipo_Prc, NumParc_prc, NumParcGer_prc, IdxReaj_Prc, ComoParc_Prc, ")
            query.Append("ValDescontoCusta_Prc, TotParc_Prc, ValorTaxaBol_Prc, ValDescontoImposto_Prc, JurosParc_Prc, AmortParc_Prc, GrupoIdx_Prc, Data_Prc, DtIdxParc_Prc, DtJurParc_Prc, DataPror_prc, DtParc_Prc, ")
            query.Append("BegEndParc_Prc, ValorResiduo_Prc, CobrarMulta_prc, CobrarCorrecao_prc, CobrarJurosAtr_prc, Cliente_Prc, NomeCliente_ven, DtJurosComJuros_prc, Cap_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, ")
            query.Append("CapCorrecao_Prc, CapMulta_Prc, CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoCondicional_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, CapDescontoCusta_prc, ObraFiscal_ven, ValorTot_Ven, Acrescimo_Ven, ")
            query.Append("Desconto_ven, AntecipaJurosLinear_ven, PeriodoMesReajuste_ven, ZerarCorrecaoNegativa_ven, JuroAtrasoMensal_ven, CapRepasse_prc, CorrecaoCrescente_ven, SPEDPisCofins_ven, ")
            query.Append("ValProvisaoCurto_ven, ValProvisaoLongo_Ven, CorrecaoAtrasoPerson_ven, PorcSegJuros_prc, DataSegJuros_prc, CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, ")
            query.Append("CobrarJurosProRataPrimeiroMes_prc, Valor_PrcVenda, ValorCorrecao_PrcVenda, ValorCorrecaoAtr_PrcVenda, ValorJurosParc_PrcVenda, ValorMulta_PrcVenda, ValorJuros_PrcVenda, ")
            query.Append("ValorAcres_PrcVenda, ValorDesconto_PrcVenda, ValorDescontoCondicional_PrcVenda, VlCorrecaoEmb_PrcVenda, VlJurosParcEmb_PrcVenda, VlrDescAdiant_PrcVenda, TotPrinc, VlrPrincipal_PrcVenda, Status_ven, JurosAnual_ven, ")
            query.Append("PeriodoMesJuros_ven, ParcelaReceberExcluidaVendaCancelada_prc, DataProrrogacao_prc, AnteciparCorrecaoProxPer_ven, NumCtp_Prc, DataCad_Prc, DataIniPeriodoAluguel_prc ")
            query.AppendFormat("FROM fn_ReceberRecebidaGeral ('{0}','{1}',{2},{3}) AS fn_ReceberRecebidaGeral", Replace(strObra, "'", "''"), _
                                                     DataVisao.ToString("MM/dd/yyyy"), IIf(BuscaParcelasExcluidas, "1", "0"), _indicativoParaConsiderarHistorico)
            If Not String.IsNullOrEmpty(FiltroComplementar) Then
                query.AppendFormat(" WHERE {0}", FiltroComplementar)
            End If

            Return query.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates the destination table NomeTabelaDestino through Ambiente.ExecuteSQL rather than the
    ''' shared connection. In list mode, where results stay in memory, it does nothing.
    ''' </summary>
    Public Overrides Sub MontaTabelaRetorno()
        Dim stringSql As New System.Text.StringBuilder
        Dim tabelaReceberRecebida As New GerTabelaTemporaria

        If Not PreencherListaComParcelasEmMemoria Then
            Try
                tabelaReceberRecebida.AddColunaExiste("Empresa_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Obra_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("NumVend_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                ' Types come from ContasReceberCalc, but the columns are named after the
                ' calculated values; ValCorrecao_crc is reused below for VlCorrecaoEmb_prcVenda,
                ' and ValPrincipal_crc is reused for several columns.
                tabelaReceberRecebida.AddColunaExiste("ValCorrecao_crc", "ContasReceberCalc", "ValorCorrecao_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValCorrecaoAtraso_crc", "ContasReceberCalc", "ValorCorrecaoAtr_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValJurosComp_crc", "ContasReceberCalc", "ValorJurosParc_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValMultaAtraso_crc", "ContasReceberCalc", "ValorMulta_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValJurosCompAntec_crc", "ContasReceberCalc", "ValorJuros_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValParcelaAntec_crc", "ContasReceberCalc", "ValorAcres_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("VlDesconto_Rec", "Recebidas", "ValorDesconto_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValDescontoCondicional_Rec", "Recebidas", "ValorDescontoCondicional_PrcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValParcela_crc", "ContasReceberCalc", "VlrDescAdiant_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValDescontoCusta_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValDescontoImposto_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValCorrecao_crc", "ContasReceberCalc", "VlCorrecaoEmb_prcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValorResiduo_Prc", "ContasReceber", "ValorResiduo_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Valor_Prc", "ContasReceber", "Valor_PrcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Tipo_Prc", "ContasReceber", "Tipo_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("NumParc_Prc", "ContasReceber", "NumParc_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("NumParcGer_Prc", "ContasReceber", "NumParcGer_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("IdxReaj_Prc", "ContasReceber", "IdxReaj_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Multa_Ven", "Vendas", "Multa_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("MultaFracionada_ven", "Vendas", "MultaFracionada_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Juros_Ven", "Vendas", "Juros_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ComoParc_Prc", "ContasReceber", "ComoParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("TotParc_Prc", "ContasReceber", "TotParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValorTaxaBol_prc", "ContasReceber", "ValorTaxaBol_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("JurosParc_Prc", "ContasReceber", "JurosParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("AmortParc_Prc", "ContasReceber", "AmortParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("GrupoIdx_Prc", "ContasReceber", "GrupoIdx_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Data_Prc", "ContasReceber", "Data_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataCad_Ven", "Vendas", "DataCad_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Data_Ven", "Vendas", "Data_Ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataCancel_Ven", "Vendas", "DataCancel_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataCessao_Ven", "Vendas", "DataCessao_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DtIdxParc_Prc", "ContasReceber", "DtIdxParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DtJurParc_Prc", "ContasReceber", "DtJurParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataPror_Prc", "ContasReceber", "DataPror_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DtParc_Prc", "ContasReceber", "DtParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("BegEndParc_Prc", "ContasReceber", "BegEndParc_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CobrarMulta_prc", "ContasReceber", "CobrarMulta_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CobrarCorrecao_prc", "ContasReceber", "CobrarCorrecao_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CobrarJurosAtr_prc", "ContasReceber", "CobrarJurosAtr_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValPrincipal_crc", "ContasReceberCalc", "ValPrincipalReal_PrcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValJuroAtraso_crc", "ContasReceberCalc", "ValJurosReal_PrcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Cliente_Prc", "ContasReceber", , AceiteColunaSQL.NaoNulo)
                tabelaReceberRecebida.AddColunaExiste("nome_pes", "Pessoas", "NomeCliente_ven", AceiteColunaSQL.NaoNulo)
                ' Declared non-null with default 0, so rows inserted without this flag start as
                ' not calculated.
                tabelaReceberRecebida.AddColuna("Calculado_ven", TipoColunaSQL.bit, 0, AceiteColunaSQL.NaoNulo)
                tabelaReceberRecebida.AddColuna("TIPO_ven", TipoColunaSQL.bit, 0, AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Cap_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapCorrecaoAtr_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapJuros_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapCorrecao_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapMulta_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapJurosAtr_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapAcrescimo_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapDesconto_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapDescontoCondicional_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapDescontoAntec_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapTaxaBol_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapDescontoCusta_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ObraFiscal_Ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValorTot_Ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValPrincipal_crc", "ContasReceberCalc", "VlrVendLiq_Ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValParcela_crc", "ContasReceberCalc", "ValorDeposito_Venda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("AntecipaJurosLinear_ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("PeriodoMesReajuste_ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ZerarCorrecaoNegativa_ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("JuroAtrasoMensal_ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CapRepasse_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CorrecaoCrescente_ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Data_Dep", "Depositos", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("SPEDPisCofins_ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValProvisaoCurto_Ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValProvisaoLongo_Ven", "Vendas", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CorrecaoAtrasoPerson_ven", "Vendas", , AceiteColunaSQL.NaoNulo)
                tabelaReceberRecebida.AddColunaExiste("ValPrincipal_crc", "ContasReceberCalc", "VlrPrincipal_PrcVenda", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("PorcSegJuros_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataSegJuros_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CarenciaAtraso_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CarenciaAtrasoCorrecao_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CobrarJurosProRata_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CobrarJurosProRataPrimeiroMes_prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Status_Ven", "Vendas", "StatusVenda_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("JurosAnual_ven", "Vendas", "JurosAnual_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("PeriodoMesJuros_ven", "Vendas", "PeriodoMesJuros_ven", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("CobrarCorrecao_prc", "ContasReceber", "ParcelaReceberExcluidaVendaCancelada_prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("Valor_Prc", "ContasReceber", "VlrDistDescAntecipAVP", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataPror_prc", "ContasReceber", "DataProrrogacao_Prc", AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("NumCtp_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataCad_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("DataIniPeriodoAluguel_Prc", "ContasReceber", , AceiteColunaSQL.Nulo)
                tabelaReceberRecebida.AddColunaExiste("ValorConf_Rec", "Recebidas", "RecebimentoOperacional", AceiteColunaSQL.Nulo)

                stringSql.AppendFormat("CREATE TABLE {0}({1})", NomeTabelaDestino, tabelaReceberRecebida.RetornaSintaxeSQL)

                Ambiente.ExecuteSQL(stringSql.ToString)
            Catch ex As Exception
                Throw
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Resets the mode to the stack-based one on every call and returns it.
    ''' </summary>
    Public Overrides Function TipoCalculoReceberRecebida() As String
        _TipoCalculoReceberRecebida = "ReceberRecebidaComPilha"
        Return _TipoCalculoReceberRecebida
    End Function

    ''' <summary>
    ''' Pairs this configuration with the executor specialized for receivable and received parcels,
    ''' handing it the controller and the table of calculated parcels.
    ''' </summary>
    Public Overrides Function GetExecutorCalculo(_ControladorThreads As CalculadorParcela, DtParcelasCalculadas As DataTable) As IExecutorCalculoParcela
        Return New ExecutorCalcParcelaReceberRecebida(_ControladorThreads, DtParcelasCalculadas)
    End Function

    ''' <summary>
    ''' Waits for all listed tasks so the total includes every table they loaded. If the mode does
    ''' not match, the function returns Integer's default of 0.
    ''' </summary>
    Public Overrides Function QuantidadeTotalParcelasConsultadas() As Integer
        If _TipoCalculoReceberRecebida = "ReceberRecebidaComPilha" Then
            AguardarTerminoServico()
            Return _QuantidadeTotalParcelas
        End If
    End Function

    ''' <summary>
    ''' Blocks until the listed tasks finish, then hands out one loaded table. If the stack is
    ''' empty, it runs the inherited BuscarParcelasDaVenda(True) query on a new connection instead.
    ''' In both branches, it notes whether any keys were still waiting.
    ''' </summary>
    Public Overrides Function BuscarDataSetParcelasDaVenda() As DataTable
        Dim tabela As New RecordsetClass
        Dim persistence As IPersistence = SqlServerPersistence.NewInstance
        AguardarTerminoServico()
        SyncLock _pilhaParcelasVendas
            ' Popping from the stack makes the most recently loaded key come out first.
            If _pilhaParcelasVendas.Count = 0 Then
                Dim dtDataSet = persistence.RetornaDataTableFromSQL(BuscarParcelasDaVenda(True))
                _terminouCarregarPilhaParcelasVendas = _vendasASeremProcessadas.Count = 0
                Return dtDataSet
            Else
                Dim dtDataSet = _pilhaParcelasVendas.Pop
                _terminouCarregarPilhaParcelasVendas = _vendasASeremProcessadas.Count = 0
                Return dtDataSet
            End If
        End SyncLock
    End Function

    ''' <summary>
    ''' Negative counts are added as positive; for example, -3 and 3 both add 3.
    ''' </summary>
    Public Overrides Sub PreencheQuantidadeTotalParcelasCalculadas(quantidadeParcelasCalculadas As Integer)
        Interlocked.Add(_QuantidadeTotalParcelasCalculadas, Math.Abs(quantidadeParcelasCalculadas))
    End Sub

    ''' <summary>
    ''' True once no key remains unloaded and no table is waiting. Reading it as True also suspends
    ''' the polling loop, so ExecutaServicoConsulta sleeps from then on.
    ''' </summary>
    Public Overrides ReadOnly Property TerminouDeCarregarParcelasNaTabelaTemporaria As Boolean
        Get
            SyncLock _vendasRestantes
                Dim result = _vendasRestantes.Count = 0 AndAlso _pilhaParcelasVendas.Count = 0
                If result AndAlso _threadServico IsNot Nothing Then
                    Volatile.Write(_servicoSuspenso, True)
                End If
                Return result
            End SyncLock
        End Get
    End Property


    ''' <summary>
    ''' Marks sales that could not be calculated by setting FechouVenda_crc = 0 in the destination
    ''' table. This runs only in stack mode and only when the destination name contains
    ''' "calculovendas" in any case, for example dbo.CalculoVendas_x.
    ''' </summary>
    Public Overrides Sub AtualizarFlagVendaCalculada()
        If _TipoCalculoReceberRecebida = "ReceberRecebidaComPilha" Then
            _service.AguardarTerminoServico()
            If _configuracao.NomeTabelaDestino.ToLower.Contains("calculovendas") Then
                Dim filtroWhere = ""
                Dim unionIndicador = ""
                ' Keys still in _vendasRestantes never loaded, so they are added here after
                ' waiting on the service.
                _vendasNaoCalculadas.AddRange((From item In _vendasRestantes Select item.Key))
                ' Distinct is applied to a copy, so duplicates stay in the field. Each key must be
                ' empresa-obra/venda with no further "-" or "/" in the obra.
                _vendasNaoCalculadas.Distinct.ToList.ForEach(
                    Sub(item)
                        ' For example, "1-OB01/42" becomes "1-OB01-42", which splits into 1, OB01
                        ' and 42 and produces " SELECT 1 Empresa, 'OB01' As Obra, 42 as Venda".
                        Dim description() = item.Replace("/", "-").Split(New Char() {"-"c})
                        filtroWhere = filtroWhere & String.Format(" {0} SELECT {1} Empresa, '{2}' As Obra, {3} as Venda", unionIndicador, description(0), Replace(description(1), "'", "''"), description(2))
                        ' Every row after the first is prefixed with UNION, which also removes
                        ' duplicate rows from the derived table.
                        unionIndicador = "UNION"
                    End Sub)
                If filtroWhere <> "" Then
                    ' The derived table P is joined on company, obra and sale number, so only
                    ' those sales in NomeTabelaDestino get the flag cleared.
                    _tabelaVendasNaoCalculadas = String.Format("UPDATE {0} SET FechouVenda_crc = 0 
                                                     FROM {1} 
                                                     R INNER JOIN ({2}) 
                                                     P ON P.Empresa=R.Empresa_crc
                                                      AND P.Obra=R.Obra_crc
                                                      AND P.Venda=R.NumVend_crc", _configuracao.NomeTabelaDestino, _configuracao.NomeTabelaDestino, filtroWhere)
                End If

                ' Runs on the connection supplied by the service, which tests can replace through
                ' the constructor.
                _service.ConexaoCompartilhada.Execute(Me.TabelaVendasNaoCalculadas)
            End If

        End If
    End Sub

    ''' <summary>
    ''' A key from a failed work item may carry several sales separated by commas; for example,
    ''' "1-A/2,1-A/3" adds two entries.
    ''' </summary>
    Public Sub AdicionaVendaNaoCalculadaPorChave(chave As String)
        _vendasNaoCalculadas.AddRange(chave.Split(",".ToArray))
    End Sub
    ''' <summary>
    ''' Formats the key that AtualizarFlagVendaCalculada parses; for example, empresa 1, obra "OB01"
    ''' and venda 42 give "1-OB01/42".
    ''' </summary>
    Public Sub AdicionaVendaNaoCalculada(empresa As Long, obra As String, venda As Long)
        _vendasNaoCalculadas.Add(empresa.ToString & "-" & obra & "/" & venda.ToString)
    End Sub

    ''' <summary>
    ''' Implements IService by returning the shared connection set by the constructor that was used.
    ''' </summary>
    Public Function ConexaoCompartilhada() As IPersistence Implements IService.ConexaoCompartilhada
        Return _conexaoCompartilhada
    End Function

End Class
