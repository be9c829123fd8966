Imports Talledex.UAU.DAL
Partial Class _AuditoriaContabilConciliacao : Inherits TABELA(Of Talledex.UAU.DAL.IAuditoriaContabilConciliacaoRegistro, Talledex.UAU.DAL._AuditoriaContabilConciliacao)
   End Class
