''' <summary>
''' Base of GerCapacitacao (GerCapacitacao.4.vb, GerCapacitacao.16.vb).
''' </summary>
Public Class _GerCapacitacao

End Class
