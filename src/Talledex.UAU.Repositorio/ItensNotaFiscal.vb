Partial Public Class ItensNotaFiscal


End Class
