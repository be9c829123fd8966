Imports Talledex.UAU.DAL
Partial Class _CalculoMes : Inherits TABELA(Of Talledex.UAU.DAL.ICalculoMesRegistro, Talledex.UAU.DAL._CalculoMes)

End Class
