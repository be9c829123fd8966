' Values for a delete request as plain auto-properties, all Integer and 0 when unset, cond_pagto
' included.
Namespace UAUApi.Models.Cotacao
Public Class DeletaEntregaRequest

    Public Property empresa As Integer
    Public Property codigo_fornecedor As Integer
    Public Property cond_pagto As Integer
    Public Property num_cot As Integer
    Public Property num_entrega As Integer

End Class
End Namespace
