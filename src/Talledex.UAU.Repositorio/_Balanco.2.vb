Imports Talledex.UAU.DAL
Partial Class _Balanco : Inherits TABELA(Of Talledex.UAU.DAL.IBalancoRegistro, Talledex.UAU.DAL._Balanco)
End Class
