Imports Talledex.UAU.DAL
Partial Class _CaixaProc : Inherits TABELA(Of Talledex.UAU.DAL.ICaixaProcRegistro, Talledex.UAU.DAL._CaixaProc)

End Class
