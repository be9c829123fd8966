' Takes one ItemPedSI in infovinc_itens and a list of the same type in listasi_vinculada, together
' with company, obra and unit keys.
Namespace UAUApi.Models.PedidoCompra
    Public Class CriarListaTransfCustoPedidoRequest
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property infovinc_itens As ItemPedSI
        Public Property unidade_item As String
        ''' <summary>
        ''' Kept as a string, not a number, so callers pass its value as text.
        ''' </summary>
        Public Property qtde_casas As String
        Public Property listasi_vinculada As List(Of ItemPedSI)
    End Class
End Namespace
