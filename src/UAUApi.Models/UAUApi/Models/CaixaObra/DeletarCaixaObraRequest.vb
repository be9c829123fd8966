' Pairs an Integer NumeroCaixa, which reads 0 until set, with a Usuario string.
Namespace UAUApi.Models.CaixaObra
Public Class DeletarCaixaObraRequest
    Public Property NumeroCaixa As Integer
    Public Property Usuario As String
End Class
End Namespace
