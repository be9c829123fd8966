Partial Public Class ItensNotaFiscalEntProdutoXML


End Class
