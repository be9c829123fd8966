Imports Talledex.UAU.DAL
Partial Class _BoletoConfirmadoHistOcorr : Inherits TABELA(Of Talledex.UAU.DAL.IBoletoConfirmadoHistOcorrRegistro, Talledex.UAU.DAL._BoletoConfirmadoHistOcorr)
End Class
