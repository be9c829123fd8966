''' <summary>
''' Manager of the installments of a payment process. Its callers only create it; the installment
''' queries they run are GerProcessoPagamento's.
''' </summary>
Public Class GerParcelaProcessoPagamento

End Class
