Imports Talledex.UAU.DAL
Partial Class _Calculo : Inherits TABELA(Of Talledex.UAU.DAL.ICalculoRegistro, Talledex.UAU.DAL._Calculo)

 End Class
