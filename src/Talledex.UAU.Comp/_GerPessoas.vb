''' <summary>
''' Base of GerPessoas (GerPessoas.4.vb, GerPessoas.8.vb).
''' </summary>
Public Class _GerPessoas

End Class
