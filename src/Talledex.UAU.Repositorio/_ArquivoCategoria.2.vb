Imports Talledex.UAU.DAL
Partial Class _ArquivoCategoria : Inherits TABELA(Of Talledex.UAU.DAL.IArquivoCategoriaRegistro, Talledex.UAU.DAL._ArquivoCategoria)
End Class
