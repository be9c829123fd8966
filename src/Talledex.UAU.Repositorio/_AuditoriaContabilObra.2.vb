Imports Talledex.UAU.DAL
Partial Class _AuditoriaContabilObra : Inherits TABELA(Of Talledex.UAU.DAL.IAuditoriaContabilObraRegistro, Talledex.UAU.DAL._AuditoriaContabilObra)
End Class
