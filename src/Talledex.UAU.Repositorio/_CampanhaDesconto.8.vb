Imports Talledex.UAU.DAL
Partial Class _CampanhaDesconto : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoRegistro, Talledex.UAU.DAL._CampanhaDesconto)
   End Class
