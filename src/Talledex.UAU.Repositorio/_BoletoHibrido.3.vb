Imports Talledex.UAU.DAL
Partial Class _BoletoHibrido : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoHibridoRegistro, Talledex.UAU.DAL._BoletoHibrido)
   End Class
