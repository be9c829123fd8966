Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoFaixasUsuarios : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoFaixasUsuariosRegistro, Talledex.UAU.DAL._CampanhaDescontoFaixasUsuarios)
End Class
