' Gives the replanning set of names behind IMapPlanejamentoTotal, so code written against that
' interface can run the same statements over other temp tables and columns by using this class in
' place of MapPlanejamento. Five members differ from MapPlanejamento: both temp-table names, the
' price column ("pr[mes]" against "p[mes]") and both quantity members ("pl[mes]" against
' "q[mes]"). The other nine names, the eight ending in _tmp plus "[mes]", are identical.
' TabelaExecucao is the only state, set and read by callers.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Interfaces

Namespace SolicitacaoPlanejamento.Classes
    ''' <summary>
    ''' Its AutoDual class interface is built from this class's own members, so COM sees it as an
    ''' interface separate from the one MapPlanejamento exposes.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class MapRePlanejamento
        Implements IMapPlanejamentoTotal

        ''' <summary>
        ''' Holds TabelaExecucao; it starts as Nothing, and only the setter changes it.
        ''' </summary>
        Private _tabela As String

#Region "Propriedades"

        Public ReadOnly Property ComposicaoPlField() As String Implements IMapPlanejamentoTotal.ComposicaoPlField
            Get
                Return "codserv_tmp"
            End Get
        End Property

        Public ReadOnly Property ContratoPlField() As String Implements IMapPlanejamentoTotal.ContratoPlField
            Get
                Return "contrato_tmp"
            End Get
        End Property

        Public ReadOnly Property EmpresaPlField() As String Implements IMapPlanejamentoTotal.EmpresaPlField
            Get
                Return "empresa_tmp"
            End Get
        End Property

        Public ReadOnly Property InsumoPlField() As String Implements IMapPlanejamentoTotal.InsumoPlField
            Get
                Return "codins_tmp"
            End Get
        End Property

        Public ReadOnly Property ItemPlField() As String Implements IMapPlanejamentoTotal.ItemPlField
            Get
                Return "item_tmp"
            End Get
        End Property

        ''' <summary>
        ''' Same token as in MapPlanejamento; the price and quantity names below embed it after a
        ''' different prefix.
        ''' </summary>
        Public ReadOnly Property MesPlField() As String Implements IMapPlanejamentoTotal.MesPlField
            Get
                Return "[mes]"
            End Get
        End Property

        Public ReadOnly Property ObraPlField() As String Implements IMapPlanejamentoTotal.ObraPlField
            Get
                Return "obra_tmp"
            End Get
        End Property

        Public ReadOnly Property PrecoPLField() As String Implements IMapPlanejamentoTotal.PrecoPLField
            Get
                ' The prefix differs from MapPlanejamento's "p[mes]", so statements built from
                ' this map read a different price column.
                Return "pr[mes]"
            End Get
        End Property

        Public ReadOnly Property ProdutoPlField() As String Implements IMapPlanejamentoTotal.ProdutoPlField
            Get
                Return "produto_tmp"
            End Get
        End Property

        Public ReadOnly Property QtdeServicoPlField() As String Implements IMapPlanejamentoTotal.QtdeServicoPlField
            Get
                ' QuantidadePlFieldPl returns this same string, while MapPlanejamento returns
                ' "q[mes]" for both quantity members.
                Return "pl[mes]"
            End Get
        End Property

        ''' <summary>
        ''' Returns the same name as QtdeServicoPlField, so the two must be changed together.
        ''' </summary>
        Public ReadOnly Property QuantidadePlFieldPl() As String Implements IMapPlanejamentoTotal.QuantidadePlFieldPl
            Get
                Return "pl[mes]"
            End Get
        End Property

        Public ReadOnly Property TabelaTempAlterPl() As String Implements IMapPlanejamentoTotal.TabelaTempAlterPl
            Get
                ' Both temp-table names start with # like MapPlanejamento's but are distinct from
                ' them, so the two maps never return the same table name.
                Return "#replanejamento_temp"
            End Get
        End Property

        Public ReadOnly Property TabelaTempOrigPl() As String Implements IMapPlanejamentoTotal.TabelaTempOrigPl
            Get
                Return "#replanejamentoorig_temp"
            End Get
        End Property

        Public ReadOnly Property TipoControlePLField() As String Implements IMapPlanejamentoTotal.TipoControlePLField
            Get
                Return "tipocontrole_tmp"
            End Get
        End Property

        ''' <summary>
        ''' No checks on assignment; callers must set it before reading it, or they get Nothing.
        ''' </summary>
        Public Property TabelaExecucao() As String Implements IMapPlanejamentoTotal.TabelaExecucao
            Get
                Return _tabela
            End Get
            Set(value As String)
                _tabela = value
            End Set
        End Property

#End Region

    End Class
End Namespace
