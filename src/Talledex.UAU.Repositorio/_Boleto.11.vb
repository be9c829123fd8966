Imports Talledex.UAU.DAL
Partial Class _Boleto : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoRegistro, Talledex.UAU.DAL._Boleto)
   End Class
