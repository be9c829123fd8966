Imports Talledex.UAU.DAL
Partial Class _BoletoConfirmadoSplit : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoConfirmadoSplitRegistro, Talledex.UAU.DAL._BoletoConfirmadoSplit)
End Class
