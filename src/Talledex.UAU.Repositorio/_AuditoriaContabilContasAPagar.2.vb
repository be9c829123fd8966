Imports Talledex.UAU.DAL
Partial Class _AuditoriaContabilContasAPagar : Inherits TABELA(Of Talledex.UAU.DAL.IAuditoriaContabilContasAPagarRegistro, Talledex.UAU.DAL._AuditoriaContabilContasAPagar)
End Class
