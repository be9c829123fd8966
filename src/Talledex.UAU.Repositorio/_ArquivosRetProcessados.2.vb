Imports Talledex.UAU.DAL
Partial Class _ArquivosRetProcessados : Inherits TABELA(Of Talledex.UAU.DAL.IArquivosRetProcessadosRegistro, Talledex.UAU.DAL._ArquivosRetProcessados)
   End Class
