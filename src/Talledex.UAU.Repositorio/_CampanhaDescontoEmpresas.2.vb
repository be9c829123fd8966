Imports Talledex.UAU.DAL
Partial Class _CampanhaDescontoEmpresas : Inherits TABELA(Of Talledex.UAU.DAL.ICampanhaDescontoEmpresasRegistro, Talledex.UAU.DAL._CampanhaDescontoEmpresas)
   End Class
