''' <summary>
''' Base of GerRequisicaoCompra (GerRequisicaoCompra.6.vb).
''' </summary>
Public Class _GerRequisicaoCompra

End Class
