' Holds per-instance state for a COM-visible partial class: an events object, a running discarded
' total, option flags about quantities and prices, and a list of process numbers. Callers set the
' public flags and add process numbers before the class's other members use them. The events
' object is created with the instance and exposed read-only.
Imports UAU.BancoDados
Imports UAU.Infra.Comp
Imports Util = Talledex.UAU.Servidor.Utilidades
Imports EventoPai = Talledex.UAU.Suprimentos.Eventos
Imports Talledex.UAU.Helpers.ReflectionExtensions
Imports UAU.Infra.BancoDados
Imports Talledex.UAU.Helpers

<ComClass()>
Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Created once per instance; with no setter, callers can use this object but cannot replace
    ''' it.
    ''' </summary>
    Private _EventosAcoesValue As New Eventos.SuprimentosEventos
    Private _TotalDescartado As Double
    Private _ExcluirVinculoDaParcelaComNF As Boolean
    Private _acompanhaAMais As Boolean

    Private Property TotalDescartado As Double
        Get
            Return _TotalDescartado
        End Get
        Set(ByVal valor As Double)
            _TotalDescartado = valor
        End Set
    End Property

    Public Property ExcluirVinculoDaParcelaComNF As Boolean
        Get
            Return _ExcluirVinculoDaParcelaComNF
        End Get
        Set(ByVal valor As Boolean)
            _ExcluirVinculoDaParcelaComNF = valor
        End Set
    End Property

    Public Property acompanhaAMais As Boolean
        Get
            Return _acompanhaAMais
        End Get
        Set(ByVal valor As Boolean)
            _acompanhaAMais = valor
        End Set
    End Property

    Private _CodigoPessoa As Integer

    Private _listaDeProcessos As New List(Of Integer)

    ''' <summary>
    ''' Every quantity and price flag starts False on each new instance.
    ''' </summary>
    Private _possuiQuantidadeAcompMenor As Boolean = False
    Private _possuiQuantidadeAcompMaior As Boolean = False
    Private _acompanhaResto As Boolean = False
    Private _descartaResto As Boolean = False

    Private _possuiPrecoMaior As Boolean = False
    Private _possuiPrecoMenor As Boolean = False

    Public ReadOnly Property EventosAcoesValue() As Eventos.SuprimentosEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' The untyped parameter is an Object converted to Integer on Add, so a non-numeric value
    ''' throws there; duplicates are kept, so one number can appear twice.
    ''' </summary>
    Public Sub AdicionarProcessoNaLista(numProcesso)
        _listaDeProcessos.Add(numProcesso)
    End Sub

End Class
