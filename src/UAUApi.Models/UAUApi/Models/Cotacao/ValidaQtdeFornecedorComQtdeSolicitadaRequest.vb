' Plain data holder with no logic. qtde_dig is a Double, so fractional values fit, while
' cond_pagto and tipo_cot are Byte.
Namespace UAUApi.Models.Cotacao
    Public Class ValidaQtdeFornecedorComQtdeSolicitadaRequest
        Property empresa As Integer
        Property cotacao As Integer
        Property fornecedor As Integer
        Property cond_pagto As Byte
        Property insumo_serv As String
        Property tipo_cot As Byte
        Property qtde_dig As Double
    End Class
End Namespace
