Imports Talledex.UAU.DAL
Partial Class _Bancos : Inherits TABELA(Of Talledex.UAU.DAL.IBancosRegistro, Talledex.UAU.DAL._Bancos)
End Class
