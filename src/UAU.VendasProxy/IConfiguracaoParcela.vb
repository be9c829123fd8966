' Declares the enumerations and the contract for setting up and running a batch of parcel
' calculations. The implementer keeps filters and dates as settable properties and exposes steps
' that build, fill and drop a temporary table and a return table. It reports counts of consulted,
' calculated, uncalculated and failed parcels, and hands out per-row calculators through
' GetExecutorCalculo. Results can be gathered in a ConcurrentBag, which accepts adds from several
' threads and keeps no order.
Imports System.Collections.Concurrent
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports UAU

''' <summary>
''' Each member carries an explicit integer, so values stored or compared as numbers stay fixed even
''' if members are reordered; Indefinido at 0 is what an unset TipoCalculo variable holds.
''' </summary>
Public Enum TipoCalculo
    Indefinido = 0
    ProUAU = 1
    ReceberRecebida = 2
    Sped = 3
    ReceberRecebidaGestao = 4
    CobrancaTerceirizada = 5
End Enum

Public Enum TipoCobrancaBancaria
    Boleto = 0
    Carne = 1
End Enum

Public Enum TipoDescontoParcela
    Fixo = 0
    Simples = 1
    Acumulado = 2
    Composto = 3
End Enum

Public Interface IConfiguracaoParcelas

    ''' <summary>
    ''' The sender is typed as the interface itself, so handlers can read the settings of the run
    ''' that raised the event without a cast.
    ''' </summary>
    Event ExecutarAcao(sender As IConfiguracaoParcelas, e As CalculoParcela.Eventos.ExecutarAcaoEventArgs)
    Property QuantidadeParcelasGravar As Integer
    Property QuantidadeParcelasBuscar As Integer
    Property TipoExecutarCalculo As TipoCalculo
    ReadOnly Property GerenciadoraCalculoParcelas As CalculoParcela.AmbienteCalculoParcelas
    Function TipoCalculoReceberRecebida() As String
    Function QuantidadeParcelasNaoCalculadas() As Integer
    Function QuantidadeTotalParcelasConsultadas() As Integer
    Function QuantidadeTotalParcelasCalculadas() As Integer
    Function ExisteTabelaCalculo() As Boolean
    Function BuscarParcelasDaVenda() As String
    Function BuscarDataSetParcelasDaVenda() As DataTable
    Sub PreencheQuantidadeTotalParcelasCalculadas(ByVal quantidadeParcelasNaoCalculadas As Integer)
    Sub ExcluirParcelasTemporariasJaCalculadas()
    Sub MontaTabelaTemporaria()
    Sub CarregaTabelaTemporaria()
    Sub ExcluirTabelaTemporaria()
    Sub ExcluirTabelaRetorno()
    Sub MontaTabelaRetorno()
    Sub AtualizarFlagVendaCalculada()
    ''' <summary>
    ''' Takes a CalculadorParcela and a DataTable of calculated parcels and returns an
    ''' IExecutorCalculoParcela, whose CalcularParcela works on one DataRow at a time.
    ''' </summary>
    Function GetExecutorCalculo(ByVal _ControladorThreads As CalculoParcela.CalculadorParcela, DtParcelasCalculadas As DataTable) As IExecutorCalculoParcela
    Property PreencherListaComParcelasEmMemoria As Boolean
    Property ListaParcelasCalculadas As ConcurrentBag(Of IParcelaCalculada)
    Property EmpresaObra As String
    ''' <summary>
    ''' Holds values as a String array, separate from the XArray passed through GetVetorEmpresa and
    ''' SetVetorEmpresa.
    ''' </summary>
    Property vetorEmpresaObra As String()
    Property DataVisao As Date
    Property DataCalculo As Date
    Property ValorPresente As Boolean
    Property StatusDtConcil As Boolean
    Property CalculaPorDataCancel As Boolean
    Property ValorDeposito As Boolean
    Property ProcessandoMapaLucroImob As Boolean
    Property FiltroComplementar As String
    Property UsarDataVencimento As Boolean
    Property UsarDataProrrogacao As Boolean
    Property DataReajuste As Date
    Property BuscaParcelasExcluidas As Boolean
    Property NomeBancoDeDados As String
    Property LogValorParcela As String
    Property DiasDeAtraso As Integer
    Property UsuarioLogado As String
    Property VisualizarParcela As Boolean
    ReadOnly Property NomeTabelaCriada As String
    ReadOnly Property NomeTabelaDestino As String
    ReadOnly Property TerminouDeCarregarParcelasNaTabelaTemporaria As Boolean
    ReadOnly Property UsarThreadParaCarregarParcelasNaTabelaTemporaria As Boolean
    Property QuantidadeParcelasErro As Integer
    Function GetVetorEmpresa() As XArrayObject.XArray
    Sub SetVetorEmpresa(value As XArrayObject.XArray)
    Property NumMapaProjetos() As String
    Property DesconsiderarParcVendaCarteira() As Boolean
End Interface
