' Supplies the fixed names that IMapPlanejamentoTotal asks for: two temp-table names (both
' starting with #) and the column names used in them. Code written against that interface can
' receive this class or MapRePlanejamento and build the same statements from whichever names the
' instance returns. Every member returns a constant string except TabelaExecucao, which holds
' whatever table name a caller assigns. The "[mes]" token is returned alone by MesPlField and also
' ends the price and quantity names.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.SolicitacaoPlanejamento.Interfaces

Namespace SolicitacaoPlanejamento.Classes
    ''' <summary>
    ''' AutoDual has COM build a dual class interface from this class's own public members, so COM
    ''' clients can call these properties through early or late binding.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class MapPlanejamento
        Implements IMapPlanejamentoTotal

        ''' <summary>
        ''' Backing field for TabelaExecucao; it is Nothing until a caller sets it, and the class
        ''' itself never writes it.
        ''' </summary>
        Private _tabela As String

#Region "Propriedades"

        Public ReadOnly Property TabelaTempOrigPl() As String Implements IMapPlanejamentoTotal.TabelaTempOrigPl
            Get
                ' Pairs with TabelaTempAlterPl below; MapRePlanejamento returns different names
                ' for both temp tables.
                Return "#compinsoriginal_temp"
            End Get
        End Property
        Public ReadOnly Property TabelaTempAlterPl() As String Implements IMapPlanejamentoTotal.TabelaTempAlterPl
            Get
                Return "#compins_temp"
            End Get
        End Property

        ''' <summary>
        ''' MapRePlanejamento returns the same string for this and for every other name ending in
        ''' _tmp, so only the table, price and quantity names tell the two maps apart.
        ''' </summary>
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

        Public ReadOnly Property MesPlField() As String Implements IMapPlanejamentoTotal.MesPlField
            Get
                ' The bracketed token is returned as is; PrecoPLField and QtdeServicoPlField end
                ' with the same token, so changing it here alone leaves those two out of step.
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
                ' MapRePlanejamento returns "pr[mes]" here, so the price column is one of the five
                ' names that differ between the maps.
                Return "p[mes]"
            End Get
        End Property

        Public ReadOnly Property ProdutoPlField() As String Implements IMapPlanejamentoTotal.ProdutoPlField
            Get
                Return "produto_tmp"
            End Get
        End Property

        Public ReadOnly Property QtdeServicoPlField() As String Implements IMapPlanejamentoTotal.QtdeServicoPlField
            Get
                ' MapRePlanejamento returns "pl[mes]" for this member and for QuantidadePlFieldPl
                ' alike.
                Return "q[mes]"
            End Get
        End Property

        ''' <summary>
        ''' Returns the same column as QtdeServicoPlField.
        ''' </summary>
        Public ReadOnly Property QuantidadePlFieldPl() As String Implements IMapPlanejamentoTotal.QuantidadePlFieldPl
            Get
                Return "q[mes]"
            End Get
        End Property

        Public ReadOnly Property TipoControlePLField() As String Implements IMapPlanejamentoTotal.TipoControlePLField
            Get
                Return "tipocontrole_tmp"
            End Get
        End Property

        ''' <summary>
        ''' The one settable member; it does no validation, so an instance whose table was never
        ''' assigned returns Nothing.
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
