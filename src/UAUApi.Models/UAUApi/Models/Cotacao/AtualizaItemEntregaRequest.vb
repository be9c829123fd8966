' Plain data holder with settable auto-properties and no validation; unset numbers stay 0 and
' codigo_insumo stays Nothing.
Namespace UAUApi.Models.Cotacao
Public Class AtualizaItemEntregaRequest
    Public Property empresa As Integer
    Public Property codigo_insumo As String
    Public Property cotacao As Integer
    Public Property cond_pagto As Byte
    Public Property codigo_fornecedor As Integer
    Public Property num_ent As Integer
    Public Property qtde As Double
End Class
End Namespace
