Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoFaixasMesesAntec : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoFaixasMesesAntecRegistro, Talledex.UAU.DAL._CampanhaDescontoFaixasMesesAntec)
End Class
