Imports Talledex.UAU.DAL
Partial Class _ArquivoDDA : Inherits TABELA(Of Talledex.UAU.DAL.IArquivoDDARegistro, Talledex.UAU.DAL._ArquivoDDA)

 End Class
