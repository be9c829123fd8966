Partial Public Class GerNotaFiscalEntrada

End Class
