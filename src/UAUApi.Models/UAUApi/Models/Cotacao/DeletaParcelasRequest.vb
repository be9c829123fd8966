' Settable data holder of six Integers; cond_pagto is Integer here rather than Byte, and all
' default to 0.
Namespace UAUApi.Models.Cotacao
Public Class DeletaParcelasRequest
    Public Property empresa As Integer
    Public Property codigo_fornecedor As Integer
    Public Property cotacao As Integer
    Public Property cond_pagto As Integer
    Public Property num_entrega As Integer
    Public Property parcela As Integer
End Class
End Namespace
