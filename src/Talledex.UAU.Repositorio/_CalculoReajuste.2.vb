Imports Talledex.UAU.DAL
Partial Class _CalculoReajuste : Inherits TABELA(Of Talledex.UAU.DAL.ICalculoReajusteRegistro, Talledex.UAU.DAL._CalculoReajuste)
   End Class
