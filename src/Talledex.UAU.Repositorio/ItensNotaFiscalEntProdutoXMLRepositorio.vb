Imports Talledex.UAU.DAL
Imports System.Math

Partial Public Class ItensNotaFiscalEntProdutoXMLRepositorio
End Class
