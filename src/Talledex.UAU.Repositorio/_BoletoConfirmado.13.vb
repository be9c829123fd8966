Imports Talledex.UAU.DAL
Partial Class _BoletoConfirmado : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoConfirmadoRegistro, Talledex.UAU.DAL._BoletoConfirmado)
End Class
