Imports Talledex.UAU.DAL
Partial Class _BancoHoraFechamento : Inherits TABELA(Of Talledex.UAU.DAL.IBancoHoraFechamentoRegistro, Talledex.UAU.DAL._BancoHoraFechamento)
   End Class
