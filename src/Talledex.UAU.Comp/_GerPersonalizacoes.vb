''' <summary>
''' Base of GerPersonalizacoes (GerPersonalizacoes.20.vb).
''' </summary>
Public Class _GerPersonalizacoes

End Class
