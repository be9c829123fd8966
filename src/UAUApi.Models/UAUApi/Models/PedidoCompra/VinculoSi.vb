Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations


Namespace UAUApi.Models.PedidoCompra
''' <summary>
''' Holds the Si fields, the order item they belong to, and four totals that both constructors leave
''' at zero. The parameterless constructor leaves MesSi as DateTime.MinValue and every String as
''' Nothing.
''' </summary>
Public Class VinculoSiPedido

    ''' <summary>
    ''' Mes SI
    ''' </summary>
    Public Property MesSi As Date

    ''' <summary>
    ''' Insumo SI
    ''' </summary>
    Public Property InsumoSi As String

    ''' <summary>
    ''' Descrição Insumo SI
    ''' </summary>
    Public Property DescInsumoSi As String

    ''' <summary>
    ''' Serviço SI
    ''' </summary>
    Public Property ServicoSi As String

    ''' <summary>
    ''' Descrição Serviço SI
    ''' </summary>
    Public Property DescServicoSi As String

    ''' <summary>
    ''' Item SI
    ''' </summary>
    Public Property ItemSi As String

    ''' <summary>
    ''' Produto SI
    ''' </summary>
    Public Property ProdutoSi As Integer

    ''' <summary>
    ''' Contrato SI
    ''' </summary>
    Public Property ContratoSi As Integer

    ''' <summary>
    ''' Código Insumo item do pedido
    ''' </summary>
    Public Property InsumoItemPedido As String

    ''' <summary>
    ''' G1G2SiItemPedido
    ''' </summary>
    Public Property G1G2SiItemPedido As Byte

    ''' <summary>
    ''' Tipo Pedido
    ''' </summary>
    Public Property TipoPedidoEmergencial As Byte

    ''' <summary>
    ''' Unidade SI
    ''' </summary>
    Public Property UnididadeSi As String

    ''' <summary>
    ''' QuantidadeSiNecessariaItemPedido
    ''' </summary>
    Public Property QuantidadeSiNecessariaItemPedido As Decimal

    ''' <summary>
    ''' Quantidade total da SI necessario total do pedido
    ''' </summary>
    Public Property QuantidadeSiNecessariaTotalPedidos As Decimal

    ''' <summary>
    ''' Quantidade total da SI disponível total do pedido
    ''' </summary>
    Public Property QuantidadeSiDisponivelTotalPL As Decimal

    ''' <summary>
    ''' PercentualQuantidadeSiNecessariaItemPedido SI 
    ''' </summary>
    Public Property PercentualQuantidadeSiNecessariaItemPedido As Decimal

    ''' <summary>
    ''' IndicadorPlanejamentoSiDisponivelInsuficiente 
    ''' </summary>
    Public Property IndicadorPlanejamentoSiDisponivelInsuficiente As Byte

    ''' <summary>
    ''' Contrutor com valores padrões
    ''' </summary>
    Public Sub New(ByVal MesSi As Date, ByVal InsumoSi As String, ByVal DescInsumoSi As String, ByVal ServicoSi As String, ByVal DescServicoSi As String, ByVal ItemSi As String, ByVal ProdutoSi As Integer, ByVal ContratoSi As Integer, ByVal InsumoItemPedido As String, ByVal G1G2SiItemPedido As Byte, ByVal TipoPedidoEmergencial As Byte, ByVal UnididadeSi As String, ByVal QuantidadeSiNecessariaItemPedido As Decimal)
        ' Me is needed because each parameter shares its property's name. Without Me, a line like
        ' MesSi = MesSi would assign the parameter to itself and leave the property unset.
        Me.MesSi = MesSi
        Me.InsumoSi = InsumoSi
        Me.DescInsumoSi = DescInsumoSi
        Me.ServicoSi = ServicoSi
        Me.DescServicoSi = DescServicoSi
        Me.ItemSi = ItemSi
        Me.ProdutoSi = ProdutoSi
        Me.ContratoSi = ContratoSi
        Me.InsumoItemPedido = InsumoItemPedido
        Me.G1G2SiItemPedido = G1G2SiItemPedido
        Me.TipoPedidoEmergencial = TipoPedidoEmergencial
        Me.UnididadeSi = UnididadeSi
        Me.QuantidadeSiNecessariaItemPedido = QuantidadeSiNecessariaItemPedido
        ' These four are not parameters. Zero is already their default, so these assignments match
        ' what the parameterless constructor gives.
        Me.QuantidadeSiNecessariaTotalPedidos = 0
        Me.QuantidadeSiDisponivelTotalPL = 0
        Me.PercentualQuantidadeSiNecessariaItemPedido = 0
        Me.IndicadorPlanejamentoSiDisponivelInsuficiente = 0
    End Sub

    ''' <summary>
    ''' Construtor vazio para abertura correta pelo FluentValidation
    ''' </summary>
    Public Sub New()

    End Sub

End Class

''' <summary>
''' This is a Structure, so copies are independent and edits to a copy taken from ListaSiVinculada
''' do not reach the list. MesPl is a Date here, while DadosVinculoItemPedidoCompra carries mesPl as
''' a String.
''' </summary>
Public Structure VinculoSi

    Public Property InsumoPl As String
    Public Property MesPl As Date
    Public Property CompPl As String
    Public Property ItemPl As String
    Public Property ContratoPl As Integer
    Public Property ProdutoPl As Integer
    Public Property Categoria_Pl As String
    Public Property UnidPl As String

End Structure


End Namespace
