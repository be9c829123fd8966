Imports Talledex.UAU.DAL
Partial Class _AtividadeShopping : Inherits TABELA(Of Talledex.UAU.DAL.IAtividadeShoppingRegistro, Talledex.UAU.DAL._AtividadeShopping)
   End Class
