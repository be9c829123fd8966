Imports Talledex.UAU.DAL
Partial Class _BoletoConfirmadoHistOcorrMotivo : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoConfirmadoHistOcorrMotivoRegistro, Talledex.UAU.DAL._BoletoConfirmadoHistOcorrMotivo)
End Class
