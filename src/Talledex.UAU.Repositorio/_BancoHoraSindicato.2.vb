Imports Talledex.UAU.DAL
Partial Class _BancoHoraSindicato : Inherits TABELA(Of Talledex.UAU.DAL.IBancoHoraSindicatoRegistro, Talledex.UAU.DAL._BancoHoraSindicato)
   End Class
