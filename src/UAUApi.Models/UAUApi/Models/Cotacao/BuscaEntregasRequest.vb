' Settable data holder; cond_pagto here is Integer, not Byte as in most sibling requests.
Namespace UAUApi.Models.Cotacao
Public Class BuscaEntregasRequest
    Public Property empresa As Integer
    Public Property codigo_fornecedor As Integer
    Public Property cond_pagto As Integer
    Public Property cotacao As Integer
    Public Property num_ent As Integer
End Class
End Namespace
