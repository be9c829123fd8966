Imports Talledex.UAU.DAL
Partial Class _AvisoPrevio : Inherits TABELA(Of Talledex.UAU.DAL.IAvisoPrevioRegistro, Talledex.UAU.DAL._AvisoPrevio)
   End Class
