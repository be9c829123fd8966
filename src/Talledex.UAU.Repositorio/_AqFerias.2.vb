Imports Talledex.UAU.DAL
Partial Class _AqFerias : Inherits TABELA(Of Talledex.UAU.DAL.IAqFeriasRegistro, Talledex.UAU.DAL._AqFerias)
   End Class
