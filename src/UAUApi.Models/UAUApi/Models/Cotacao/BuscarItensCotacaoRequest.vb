' Plain data holder with four properties and no logic of its own.
Namespace UAUApi.Models.Cotacao
    Public Class BuscarItensCotacaoRequest
        Property num_cot As Integer
        Property empresa As Integer
        Property cond_pagto As Byte
        Property cod_forn As Integer
    End Class
End Namespace
