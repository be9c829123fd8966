' Settable data holder with five numeric properties and no validation, so any left unset stay 0.
Namespace UAUApi.Models.Cotacao
Public Class BuscaComentFornFreteRequest
    Public Property empresa As Integer
    Public Property num_cot As Integer
    Public Property cod_forn As Integer
    Public Property cond_pagto As Byte
    Public Property tipo_coment As Byte
End Class
End Namespace
