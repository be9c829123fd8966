' Settable data holder; cond_pagto is a Byte, so only 0 to 255 fit.
Namespace UAUApi.Models.Cotacao
Public Class BuscarItensCotServRequest
    Public Property num_cot As Integer
    Public Property empresa As Integer
    Public Property cond_pagto As Byte
    Public Property cod_forn As Integer
End Class
End Namespace
