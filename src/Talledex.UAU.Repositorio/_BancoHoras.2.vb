Imports Talledex.UAU.DAL
Partial Class _BancoHoras : Inherits TABELA(Of Talledex.UAU.DAL.IBancoHorasRegistro, Talledex.UAU.DAL._BancoHoras)
End Class
