''' <summary>
''' Manager of the fiscal documents linked to a payment process. Its callers only create it; the
''' fiscal document queries they run are GerProcessoPagamento's.
''' </summary>
Public Class GerNotaFiscalProcesso

End Class
