' Settable data holder; obra is a String and the other two are Integers.
Namespace UAUApi.Models.Cotacao
Public Class PodeAlterarComentarioRequest
    Public Property cotacao As Integer
    Public Property codigo_fornecedor As Integer
    Public Property obra As String
End Class
End Namespace
