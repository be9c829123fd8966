Imports Talledex.UAU.DAL
Partial Class _CadastroEmpreendimentoHist : Inherits TABELA(Of Talledex.UAU.DAL.ICadastroEmpreendimentoHistRegistro, Talledex.UAU.DAL._CadastroEmpreendimentoHist)
End Class
