''' <summary>
''' Base of GerCotacao (GerCotacao.2.vb).
''' </summary>
Public Class _GerCotacao

End Class
