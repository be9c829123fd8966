Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoObra : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoObraRegistro, Talledex.UAU.DAL._CampanhaDescontoObra)
End Class
