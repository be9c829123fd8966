Imports Talledex.UAU.DAL
Partial Class _Bairro : Inherits TABELA(Of Talledex.UAU.DAL.IBairroRegistro, Talledex.UAU.DAL._Bairro)
   End Class
