Imports Talledex.UAU.DAL
Partial Class _AsoExames : Inherits TABELA(Of Talledex.UAU.DAL.IAsoExamesRegistro, Talledex.UAU.DAL._AsoExames)
End Class
