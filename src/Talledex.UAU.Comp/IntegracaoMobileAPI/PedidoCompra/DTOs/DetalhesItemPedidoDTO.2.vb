' Data-only shapes for order items: a detail record for material items, a detail record for
' service items, and a lighter row for filtered lists across orders. The classes hold no logic and
' do not reference one another. Quantities, prices and totals are Strings in all three, so no
' numeric parsing or formatting happens inside them.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
    Public Class RetornarDetalhesItemPedidoMaterialDTO
        Public Property UnidItem As String
        ''' <summary>
        ''' Nothing here checks that QtdeItem times PrecoItem matches ValrTotalItem, since all three
        ''' are stored as text exactly as assigned.
        ''' </summary>
        Public Property QtdeItem As String
        Public Property PrecoItem As String
        Public Property ValrTotalItem As String
        Public Property EmpresaItem As String
        Public Property ObraItem As String
        Public Property NumItemPed As String
        Public Property CodItem As String
        Public Property DescItem As String
        Public Property ObservacaoItem As String
        ''' <summary>
        ''' Date is System.DateTime, the same type the service class writes as DateTime. Because it
        ''' is a value type, an unset date reads as DateTime.MinValue, not Nothing.
        ''' </summary>
        Public Property DtSolicitacaoPed As Date
        Public Property UsrSolicitacaoPed As String
        Public Property NomeUsrSolicitacaoPed As String
        Public Property ObservacaoPed As String
        Public Property Tipo_ped As String
        Public Property DescTipoPed As String
        Public Property Cod_ped As String
        Public Property contratoItem As String
        Public Property DescContratoItem As String
        ''' <summary>
        ''' The material record carries a delivery date here, where the service record carries
        ''' DtInicioServItem instead.
        ''' </summary>
        Public Property DtEntregaItem As Date
        Public Property EspecificacaoItem As String
        Public Property Estagio As String
        Public Property Cotacao As String
        Public Property PrecoOrc As String
        Public Property Estoque As String
        Public Property QuemAlt As String
        Public Property DataAlt As Date
        Public Property CatItem As String

    End Class

    Public Class RetornarDetalhesItemPedidoServicoDTO
        Public Property UnidItem As String
        Public Property QtdeItem As String
        Public Property PrecoItem As String
        Public Property ValrTotalItem As String
        Public Property EmpresaItem As String
        Public Property ObraItem As String
        Public Property NumItemPed As String
        Public Property CodItem As String
        Public Property DescItem As String
        Public Property ObservacaoItem As String
        Public Property DtSolicitacaoPed As DateTime
        Public Property UsrSolicitacaoPed As String
        Public Property NomeUsrSolicitacaoPed As String
        Public Property ObservacaoPed As String
        Public Property Tipo_ped As String
        Public Property DescTipoPed As String
        Public Property Cod_ped As String
        Public Property DtInicioServItem As DateTime
        Public Property Estagio As String
        Public Property Cotacao As String
        Public Property PrecoOrc As String
        Public Property QuemAlt As String
        Public Property DataAlt As DateTime
    End Class

    ''' <summary>
    ''' EmpresaItem and NumItemPed are Integer in this class but String in both detail classes, so
    ''' copying between them needs a conversion.
    ''' </summary>
    Public Class RetornarItensDeTodosPedidosFiltradosDTO
        Public Property CodItem As String
        Public Property DescItem As String
        Public Property Cod_ped As String
        Public Property QtdeItem As String
        ''' <summary>
        ''' Both the material delivery date and the service start date are present, so one row type
        ''' can hold either kind of item. A date that is never assigned stays at DateTime.MinValue.
        ''' </summary>
        Public Property DtEntregaItem As Date
        Public Property DtInicioServItem As Date
        Public Property Tipo_ped As String
        Public Property EmpresaItem As Integer
        Public Property ObraItem As String
        Public Property NumItemPed As Integer
        Public Property UnidItem As String
    End Class

End Namespace
