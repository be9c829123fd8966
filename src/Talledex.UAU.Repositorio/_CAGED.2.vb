Imports Talledex.UAU.DAL
Partial Class _CAGED : Inherits TABELA(Of Talledex.UAU.DAL.ICAGEDRegistro, Talledex.UAU.DAL._CAGED)
   End Class
