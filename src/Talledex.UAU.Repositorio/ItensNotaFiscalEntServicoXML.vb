Partial Public Class ItensNotaFiscalEntServicoXML


End Class
