''' <summary>
''' Columns the business components read in ItensSimuladosConf's queries under the name they have in a joined
''' table or in the query's own alias.
''' </summary>
Partial Public MustInherit Class _ItensSimuladosConf

    Partial Public Class ColumnNames
        Public Const NumPedido_temp As String = _ItensCot_temp.ColumnNames.NumPedido_temp
        Public Const ItemPed_Temp As String = _ItensCot_temp.ColumnNames.ItemPed_Temp
    End Class

End Class
