Imports Talledex.UAU.DAL
Partial Class _AuditoriaContabilEmpresa : Inherits TABELA(Of Talledex.UAU.DAL.IAuditoriaContabilEmpresaRegistro, Talledex.UAU.DAL._AuditoriaContabilEmpresa)
   End Class
