Imports Talledex.UAU.DAL
Partial Class _CaixaObra : Inherits TABELA(Of Talledex.UAU.DAL.ICaixaObraRegistro, Talledex.UAU.DAL._CaixaObra)
End Class
