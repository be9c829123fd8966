''' <summary>
''' Base of GerItensPedidos (GerItensPedidos.8.vb, GerItensPedidos_02.vb).
''' </summary>
Public Class _GerItensPedidos

End Class
