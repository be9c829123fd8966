Imports Talledex.UAU.DAL
Partial Class _BancoContaUsuarios : Inherits TABELA(Of Talledex.UAU.DAL.IBancoContaUsuariosRegistro, Talledex.UAU.DAL._BancoContaUsuarios)
   End Class
