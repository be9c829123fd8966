Imports Talledex.UAU.DAL
Partial Class _ArquivoBancoPosicao : Inherits TABELA(Of Talledex.UAU.DAL.IArquivoBancoPosicaoRegistro, Talledex.UAU.DAL._ArquivoBancoPosicao)
   End Class
