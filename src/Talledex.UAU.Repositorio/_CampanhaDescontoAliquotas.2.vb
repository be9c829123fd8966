Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoAliquotas : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoAliquotasRegistro, Talledex.UAU.DAL._CampanhaDescontoAliquotas)
End Class
