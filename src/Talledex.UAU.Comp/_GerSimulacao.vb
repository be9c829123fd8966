''' <summary>
''' Base of GerSimulacao (GerSimulacao.5.vb, GerSimulacao.7.vb, GerSimulacao.12.vb, GerSimulacao.19.vb).
''' </summary>
Public Class _GerSimulacao

End Class
