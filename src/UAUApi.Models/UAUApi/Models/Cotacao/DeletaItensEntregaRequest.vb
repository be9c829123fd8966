' Values for a delete request: the same fields as DeletaEntregaRequest plus codigo_insumo, a
' String that stays Nothing when unset.
Namespace UAUApi.Models.Cotacao
Public Class DeletaItensEntregaRequest

    Public Property empresa As Integer
    Public Property codigo_fornecedor As Integer
    Public Property cond_pagto As Integer
    Public Property num_cot As Integer
    Public Property num_entrega As Integer
    Public Property codigo_insumo As String

End Class
End Namespace
