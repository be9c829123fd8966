Imports Talledex.UAU.DAL
Partial Class _CadastroMedico : Inherits TABELA(Of Talledex.UAU.DAL.ICadastroMedicoRegistro, Talledex.UAU.DAL._CadastroMedico)
   End Class
