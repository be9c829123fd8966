Imports Talledex.UAU.DAL
Partial Public Class _CadastroUF : Inherits TABELA(Of Talledex.UAU.DAL.ICadastroUFRegistro, Talledex.UAU.DAL._CadastroUF)

End Class
