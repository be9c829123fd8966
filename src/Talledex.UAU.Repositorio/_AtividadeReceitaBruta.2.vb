Imports Talledex.UAU.DAL
Partial Class _AtividadeReceitaBruta : Inherits TABELA(Of Talledex.UAU.DAL.IAtividadeReceitaBrutaRegistro, Talledex.UAU.DAL._AtividadeReceitaBruta)
   End Class
