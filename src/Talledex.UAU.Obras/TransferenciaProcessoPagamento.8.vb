Partial Public Class TransferenciaProcessoPagamento

End Class
