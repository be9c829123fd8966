' Same shape as AtualizaItemEntregaRequest except num_parc replaces codigo_insumo; no validation,
' and unset values default to 0.
Namespace UAUApi.Models.Cotacao
Public Class AtualizaQtdeParcelaRequest
    Public Property empresa As Integer
    Public Property num_parc As Integer
    Public Property cotacao As Integer
    Public Property cond_pagto As Byte
    Public Property codigo_fornecedor As Integer
    Public Property num_ent As Integer
    Public Property qtde As Double
End Class
End Namespace
