''' <summary>
''' The table name of the tables the business components join by X.Table (the name each class sets
''' as its QuerySource).
''' </summary>
Partial Public MustInherit Class _Composicoes
    Public Const Table As String = "Composicoes"
End Class

Partial Public MustInherit Class _Insumos
    Public Const Table As String = "Insumos"
End Class

Partial Public MustInherit Class _InsumosGeral
    Public Const Table As String = "InsumosGeral"
End Class

Partial Public MustInherit Class _ItensCot_temp
    Public Const Table As String = "ItensCot_temp"
End Class

Partial Public MustInherit Class _ItensCotServ_temp
    Public Const Table As String = "ItensCotServ_temp"
End Class

Partial Public MustInherit Class _Pessoas
    Public Const Table As String = "Pessoas"
End Class

Partial Public MustInherit Class _PlanProd
    Public Const Table As String = "PlanProd"
End Class

Partial Public MustInherit Class _PlanTotal
    Public Const Table As String = "PlanTotal"
End Class

Partial Public MustInherit Class _UnidInsumoGeral
    Public Const Table As String = "UnidInsumoGeral"
End Class
