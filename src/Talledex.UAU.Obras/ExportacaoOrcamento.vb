' Holds the options and working state of a COM-visible, disposable class. Callers set a
' distribution type, several flags and the active currency through public properties. Many lists
' and DataTables are created empty with each instance, so they start empty rather than Nothing.
' The approval list is read in two ways: GetListaAprovacaoPlanej returns it with duplicates
' collapsed, and ContadorlistaAlterarPlanejamento returns its raw count. Two event objects are
' created once per instance and exposed read-only.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp.SincronizarObraPlanejamento
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Classes
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Services
Imports Talledex.UAU.Helpers.Services
Imports Talledex.UAU.Obras.Classes.DTO
Imports Talledex.UAU.Obras.Classes.OrcamentoObras
Imports Talledex.UAU.Obras.Classes.OrcamentoObras.BaseOrcamento
Imports Talledex.UAU.ORM.DtoSeniorIntegraUAU
Imports Talledex.UAU.ORM.Enumeradores
Imports Talledex.UAU.Repositorio.CompCronograma
Imports Talledex.UAU.Repositorio.Helper
Imports Talledex.UAU.Repositorio.Model.Obras.OrcamentoObras

<ComClass()>
Partial Public Class ExportacaoOrcamento
    Implements IDisposable

#Region "Declarações e Inicializações de variaveis / Constantes"
    Private _listaPlanilha As List(Of Classes.Planilha) = New List(Of Classes.Planilha)()
    Private _listaAprovacaoPlanej As List(Of PlanejamentoModelo) = New List(Of PlanejamentoModelo)()
    ''' <summary>
    ''' Unlike the lists around it, this array has no initializer, so it stays Nothing until
    ''' assigned, and listaAlterarPlanejamento returns Nothing until then.
    ''' </summary>
    Private _listaAlterarPlanejamento() As PlanejamentoModelo
    Private infoCinsOrca As Classes.CInsOrcaExportacao = New Classes.CInsOrcaExportacao()
    Private _infoObras As New Repositorio.ObrasInfo
    ''' <summary>
    ''' The Integer counters start at 0 with each instance.
    ''' </summary>
    Private _ContadorServ, _ContadorIns, _proximoNumPlanTotal, _qtdeInsumos As Integer
    Private _moedaAtiva As String
    Private Const Itemizador As String = "-1"
    ''' <summary>
    ''' Stored as a Byte, while the TipoDistribuicao property reads and writes it as an Integer.
    ''' </summary>
    Private TipoDistribuicaoValue As Byte
    Private DistribuiMesesValue As Boolean
    Private ExportarEstruturaValue As Boolean
    Private _sincronizarOrcPlan As Boolean
    Private _simularSincronizacao As Boolean

#Region "Variaveis de classes para compra de insumo pela obra"
    Private _listPlanTotal As New List(Of Repositorio.PlanTotalInfo)
    Private _listPlanServ As New List(Of Repositorio.PlanServInfo)
    Private _listPlanServFiltrado As New List(Of Repositorio.PlanServInfo)
    Private _listCompins As New List(Of Repositorio.CompInsInfo)
    Private _listCompinsFiltrado As New List(Of Repositorio.CompInsInfo)
    Private _ListCodigoCompIns As New List(Of String)
    Private _listCompinsInsercao As New List(Of Repositorio.CompInsInfo)
    Private _listPlanInsumoAtualizar As New List(Of Repositorio.PlanInsumoInfo)
    Private _listInsumos As New List(Of Repositorio.InsumosInfo)
    Private _listInsumoMes As New List(Of Repositorio.InsumoMesInfo)
    Private _listInsumosGeral As New List(Of Repositorio.InsumosGeralInfo)
    Private _listCInsOrcaExportacao As New List(Of Classes.CInsOrcaExportacao)
    Private _listOrcaPlan As New List(Of Repositorio.OrcaPlanInfo)
    Private _listEstruturaOrca As New List(Of Repositorio.EstruturaOrcaInfo)
    Private _listEstruturaOrcaCronograma As New List(Of Repositorio.EstruturaOrcaCronogramaInfo)
    Private _listPlanilhaCronograma As New List(Of Repositorio.PlanilhaCronogramaInfo)
    Private _listControlePlanejamento As New List(Of controlePlanejamento)
    Private _listServicosValidacaoSimulacaoSinc As New List(Of DTOServicosOrcValidarSincPlan)
    Private _listDadosPlanejamentoComCritica As New List(Of DadosPlanejamentoComCritica)
    Private _listInserirPendenciaSincronizacao As New List(Of Repositorio.OrcaPlanPendenciaSincInfo)
    Private _listCriticasGeral As New List(Of String)
    Private listaMesesFechados As New List(Of FechamentoMes)
    Private _listaMesesFechadosObra As New List(Of Repositorio.VoltaInfo)
    Private _dtPlanTotal As New DataTable
    Private _dtInsumos As New DataTable
    Private _dtPlanServ As New DataTable
    Private _dtInsumoMes As New DataTable
    Private _dtCompins As New DataTable
    Private _dtEstrutruraPlanTotal As New DataTable
    Private _dtEstruturaPlan As New DataTable
    Private _dtOrcaPlan As New DataTable
    Private _dtOrcaPlanInsumo As New DataTable
    Private _dtPlanInsumo As New DataTable
    Private _tempPlanilhaCronograma As String
    Private _tempTabDadosOrcamentoSinc As String

#End Region

#End Region

#Region "Propriedades"
    Public Property TipoDistribuicao() As Integer
        Get
            Return TipoDistribuicaoValue
        End Get
        Set(ByVal value As Integer)
            ' CByte accepts only 0 to 255; for example, 300 or -1 raise an OverflowException, and
            ' the stored value stays unchanged.
            TipoDistribuicaoValue = CByte(value)
        End Set
    End Property

    Public Property DistribuirMeses() As Boolean
        Get
            Return DistribuiMesesValue
        End Get
        Set(ByVal value As Boolean)
            DistribuiMesesValue = value
        End Set
    End Property

    Public Property ExportarEstrutura() As Boolean
        Get
            Return ExportarEstruturaValue
        End Get
        Set(ByVal value As Boolean)
            ExportarEstruturaValue = value
        End Set
    End Property

    Public Property SincronizarOrcPlan() As Boolean
        Get
            Return _sincronizarOrcPlan
        End Get
        Set(ByVal value As Boolean)
            _sincronizarOrcPlan = value
        End Set
    End Property

    Public Property SimularSincronizacao() As Boolean
        Get
            Return _simularSincronizacao
        End Get
        Set(ByVal value As Boolean)
            _simularSincronizacao = value
        End Set
    End Property

    Public Property moedaAtiva() As String
        Get
            Return _moedaAtiva
        End Get
        Set(ByVal value As String)
            _moedaAtiva = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps the same field that GetListaAprovacaoPlanej and ContadorlistaAlterarPlanejamento read,
    ''' so assigning through it changes what both return.
    ''' </summary>
    Private Property ListaAprovacaoPlanej() As List(Of PlanejamentoModelo)
        Get
            Return _listaAprovacaoPlanej
        End Get
        Set(ByVal value As List(Of PlanejamentoModelo))
            _listaAprovacaoPlanej = value
        End Set
    End Property

    ''' <summary>
    ''' Returns one PlanejamentoModelo per distinct combination of the eight grouped fields. Only
    ''' those fields are copied, so every other member of each result keeps its default value.
    ''' </summary>
    Public Function GetListaAprovacaoPlanej() As PlanejamentoModelo()
        Try
            ' The value-tuple key compares all eight items by default equality. For example, three
            ' entries where two share company, work, product, contract, item, comp, month and
            ' quantity yield two results. If the field is Nothing, GroupBy raises
            ' ArgumentNullException, which the Catch below rethrows.
            Return _listaAprovacaoPlanej.GroupBy(Function(x) (x.EmpresaPl, x.ObraPl, x.ProdutoPl, x.ContratoPl, x.ItemPl, x.CompPl, x.MesPl, x.QuantidadeServPL)) _
                .Select(Function(w) New PlanejamentoModelo With {
                    .EmpresaPl = w.Key.Item1,
                    .ObraPl = w.Key.Item2,
                    .ProdutoPl = w.Key.Item3,
                    .ContratoPl = w.Key.Item4,
                    .ItemPl = w.Key.Item5,
                    .CompPl = w.Key.Item6,
                    .MesPl = w.Key.Item7,
                    .QuantidadeServPL = w.Key.Item8
                }).ToArray()
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact.
            Throw
        End Try
    End Function

    Public ReadOnly Property listaAlterarPlanejamento() As PlanejamentoModelo()
        Get
            Return _listaAlterarPlanejamento
        End Get
    End Property
#End Region

#Region "Contadores de planilhas"
    ''' <summary>
    ''' Counts _listaAprovacaoPlanej, not _listaAlterarPlanejamento, and counts raw entries before
    ''' any grouping. With the three-entry example above, it returns 3 while GetListaAprovacaoPlanej
    ''' returns 2 items.
    ''' </summary>
    Public ReadOnly Property ContadorlistaAlterarPlanejamento() As Integer
        Get
            ' The private setter can assign Nothing to the field, so this returns 0 in that case
            ' instead of throwing.
            If IsNothing(_listaAprovacaoPlanej) Then
                Return 0
            Else
                Return _listaAprovacaoPlanej.Count
            End If
        End Get
    End Property
#End Region


#Region "Classe para a negociação de eventos"
    ''' <summary>
    ''' Created once with the instance. The property returns this same object each time, so handlers
    ''' attached through it persist for the instance's lifetime.
    ''' </summary>
    Private _EventosAcoesValue As New Eventos.ObrasEventos
    Public ReadOnly Property EventosAcoesValue() As Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property
    ''' <summary>
    ''' Same single-instance pattern as the object above, for the second event type.
    ''' </summary>
    Private _EventosAcoesValueComp As New Comp.Eventos.CompEventos
    Public ReadOnly Property EventosAcoesValueComp() As Comp.Eventos.CompEventos
        Get
            Return _EventosAcoesValueComp
        End Get
    End Property
#End Region

#Region "Destrutor"
    ' Para detectar chamadas redundantes

    Private disposedValue As Boolean

#End Region
End Class
