Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoCategoriasDeProduto : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoCategoriasDeProdutoRegistro, Talledex.UAU.DAL._CampanhaDescontoCategoriasDeProduto)
End Class
