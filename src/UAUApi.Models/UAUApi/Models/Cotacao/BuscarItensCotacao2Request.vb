' Extends the BuscarItensCotServRequest shape with qtde_ent and codigo_insumo; no validation, so
' an unset codigo_insumo stays Nothing.
Namespace UAUApi.Models.Cotacao
Public Class BuscarItensCotacao2Request
    Public Property num_cot As Integer
    Public Property empresa As Integer
    Public Property cond_pagto As Byte
    Public Property cod_forn As Integer
    Public Property qtde_ent As Double
    Public Property codigo_insumo As String
End Class
End Namespace
