' Same four keys as BuscarItensCotServRequest plus num_ent and codigo_insumo; unset values stay 0
' or Nothing.
Namespace UAUApi.Models.Cotacao
Public Class BuscarItensEntregaRecordsetRequest
    Public Property num_cot As Integer
    Public Property empresa As Integer
    Public Property cond_pagto As Byte
    Public Property cod_forn As Integer
    Public Property num_ent As Integer
    Public Property codigo_insumo As String
End Class
End Namespace
