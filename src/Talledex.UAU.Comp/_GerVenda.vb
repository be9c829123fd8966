''' <summary>
''' Base of GerVenda (GerVenda.14.vb).
''' </summary>
Public Class _GerVenda

End Class
