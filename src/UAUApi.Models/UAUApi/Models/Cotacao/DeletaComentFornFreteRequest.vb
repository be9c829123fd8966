' Values for a delete request as plain auto-properties; cond_pagto is a Byte, so it takes only 0
' to 255.
Namespace UAUApi.Models.Cotacao
Public Class DeletaComentFornFreteRequest
    Public Property empresa As Integer
    Public Property codigo_fornecedor As Integer
    Public Property cond_pagto As Byte
    Public Property num_cot As Integer
    Public Property tipo_coment As Integer
End Class
End Namespace
