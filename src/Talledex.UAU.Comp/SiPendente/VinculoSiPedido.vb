' Records one SI linked to an order item, with the quantity that item needs and aggregate
' quantities. The full constructor fills the identifying fields and the item's needed quantity,
' and explicitly sets the two totals, the percentage and the indicator to zero. Those four can
' change afterwards only through their public setters. The parameterless constructor leaves every
' property at its type default.
Namespace SiPendente
Public Class VinculoSiPedido
    Public Property MesSi As DateTime
    Public Property InsumoSi As String
    Public Property DescInsumoSi As String
    Public Property ServicoSi As String
    Public Property DescServicoSi As String
    Public Property ItemSi As String
    Public Property ProdutoSi As Integer
    Public Property ContratoSi As Integer
    Public Property InsumoItemPedido As String
    Public Property G1G2SiItemPedido As Byte
    Public Property TipoPedidoEmergencial As Byte
    Public Property UnididadeSi As String
    Public Property QuantidadeSiNecessariaItemPedido As Decimal
    Public Property QuantidadeSiNecessariaTotalPedidos As Decimal
    Public Property QuantidadeSiDisponivelTotalPL As Decimal
    Public Property PercentualQuantidadeSiNecessariaItemPedido As Decimal
    Public Property IndicadorPlanejamentoSiDisponivelInsuficiente As Byte
    ''' <summary>
    ''' Each parameter has the same name as its property and hides it inside this body, so the Me.
    ''' prefix is required. Without it, each line would assign the parameter to itself and leave the
    ''' property at its default.
    ''' </summary>
    Public Sub New(MesSi As DateTime, InsumoSi As String, DescInsumoSi As String, ServicoSi As String, DescServicoSi As String, ItemSi As String, ProdutoSi As Integer, ContratoSi As Integer, InsumoItemPedido As String, G1G2SiItemPedido As Byte, TipoPedidoEmergencial As Byte, UnididadeSi As String, QuantidadeSiNecessariaItemPedido As Decimal)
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
        QuantidadeSiNecessariaTotalPedidos = 0
        QuantidadeSiDisponivelTotalPL = 0
        PercentualQuantidadeSiNecessariaItemPedido = 0
        ' False converts to 0 for this Byte property.
        IndicadorPlanejamentoSiDisponivelInsuficiente = False
    End Sub

    ''' <summary>
    ''' Leaves strings as Nothing, numbers as 0 and MesSi at DateTime's default value.
    ''' </summary>
    Public Sub New()
        'Construtor padrão
    End Sub
End Class
End Namespace
