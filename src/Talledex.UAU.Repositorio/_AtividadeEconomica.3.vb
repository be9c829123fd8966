Imports Talledex.UAU.DAL
Partial Class _AtividadeEconomica : Inherits TABELA(Of Talledex.UAU.DAL.IAtividadeEconomicaRegistro, Talledex.UAU.DAL._AtividadeEconomica)
End Class
