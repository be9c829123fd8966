Imports Talledex.UAU.DAL
Partial Class _AuditoriaContabil : Inherits TABELA(Of Talledex.UAU.DAL.IAuditoriaContabilRegistro, Talledex.UAU.DAL._AuditoriaContabil)
   End Class
