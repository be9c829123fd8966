Imports Talledex.UAU.DAL
Partial Class _BlocoEmpreend : Inherits TABELA(Of Talledex.UAU.DAL.IBlocoEmpreendRegistro, Talledex.UAU.DAL._BlocoEmpreend)
   End Class
