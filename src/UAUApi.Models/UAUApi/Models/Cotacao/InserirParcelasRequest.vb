Namespace UAUApi.Models.Cotacao
''' <summary>
''' Values for an insert request as auto-properties; when unset, datavenc_parc is Date.MinValue and
''' valor_venc, a Double, is 0.
''' </summary>
Public Class InserirParcelasRequest

    Public Property empresa As Integer
    Public Property cotacao As Integer
    Public Property cond_pagto As Integer
    Public Property cod_forn As Integer
    Public Property parcela As Integer
    Public Property datavenc_parc As DateTime
    Public Property valor_venc As Double
    Public Property num_ent As Integer

End Class
End Namespace
