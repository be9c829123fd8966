Imports Talledex.UAU.DAL
Partial Class _Aso : Inherits TABELA(Of Talledex.UAU.DAL.IAsoRegistro, Talledex.UAU.DAL._Aso)
End Class
