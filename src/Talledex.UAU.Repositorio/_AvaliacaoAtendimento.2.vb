Imports Talledex.UAU.DAL
Partial Class _AvaliacaoAtendimento : Inherits TABELA(Of Talledex.UAU.DAL.IAvaliacaoAtendimentoRegistro, Talledex.UAU.DAL._AvaliacaoAtendimento)
   End Class
