Imports Talledex.UAU.DAL
Partial Class _BancoPagamentoEletronico : Inherits TABELA(Of Talledex.UAU.DAL.IBancoPagamentoEletronicoRegistro, Talledex.UAU.DAL._BancoPagamentoEletronico)
   End Class
