Imports Talledex.UAU.DAL
Partial Class _BoletoOffHistorico : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoOffHistoricoRegistro, Talledex.UAU.DAL._BoletoOffHistorico)
   End Class
