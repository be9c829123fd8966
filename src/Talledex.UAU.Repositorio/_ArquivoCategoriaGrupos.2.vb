Imports Talledex.UAU.DAL
Partial Class _ArquivoCategoriaGrupos : Inherits TABELA(Of Talledex.UAU.DAL.IArquivoCategoriaGruposRegistro, Talledex.UAU.DAL._ArquivoCategoriaGrupos)
End Class
