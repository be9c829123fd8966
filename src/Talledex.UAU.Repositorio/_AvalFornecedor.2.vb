Imports Talledex.UAU.DAL
Partial Class _AvalFornecedor : Inherits TABELA(Of Talledex.UAU.DAL.IAvalFornecedorRegistro, Talledex.UAU.DAL._AvalFornecedor)
   End Class
