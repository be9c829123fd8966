Imports Talledex.UAU.DAL
Partial Class _AuditoriaContabilContaContabil : Inherits TABELA(Of Talledex.UAU.DAL.IAuditoriaContabilContaContabilRegistro, Talledex.UAU.DAL._AuditoriaContabilContaContabil)
   End Class
