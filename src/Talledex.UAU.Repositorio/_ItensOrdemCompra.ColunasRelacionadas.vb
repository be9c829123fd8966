''' <summary>
''' Columns the business components read in ItensOrdemCompra's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _ItensOrdemCompra

    Partial Public Class ColumnNames
        Public Const QtdeProc_Item As String = _Itens_Proc.ColumnNames.QtdeProc_Item
        Public Const NumPedido_ServTemp As String = _ItensCotServ_temp.ColumnNames.NumPedido_ServTemp
        Public Const ItemPed_ServTemp As String = _ItensCotServ_temp.ColumnNames.ItemPed_ServTemp
    End Class

End Class
