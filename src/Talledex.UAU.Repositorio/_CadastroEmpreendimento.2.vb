Imports Talledex.UAU.DAL
Partial Class _CadastroEmpreendimento : Inherits TABELA(Of Talledex.UAU.DAL.ICadastroEmpreendimentoRegistro, Talledex.UAU.DAL._CadastroEmpreendimento)
End Class
