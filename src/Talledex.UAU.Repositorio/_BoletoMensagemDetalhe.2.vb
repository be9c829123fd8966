Imports Talledex.UAU.DAL
Partial Class _BoletoMensagemDetalhe : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoMensagemDetalheRegistro, Talledex.UAU.DAL._BoletoMensagemDetalhe)
End Class
