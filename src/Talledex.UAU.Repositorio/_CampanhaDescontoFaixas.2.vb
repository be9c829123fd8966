Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoFaixas : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoFaixasRegistro, Talledex.UAU.DAL._CampanhaDescontoFaixas)
End Class
