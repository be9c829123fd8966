Imports Talledex.UAU.DAL
Imports System.Math

Partial Public Class ItensNotaFiscalEntServicoXMLRepositorio
End Class
