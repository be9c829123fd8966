' Holds the values that identify delivery items of a quotation, as plain settable properties with
' no logic of their own.
Namespace UAUApi.Models.Cotacao
''' <summary>
''' Same keys as BuscarItensEntregaRecordsetRequest, plus sinalnum_ent.
''' </summary>
Public Class BuscarItensEntregaInnerJoinRequest
    Public Property num_cot As Integer
    Public Property empresa As Integer
    ''' <summary>
    ''' Declared as Byte, so cond_pagto only takes values from 0 to 255.
    ''' </summary>
    Public Property cond_pagto As Byte
    Public Property cod_forn As Integer
    Public Property num_ent As Integer
    Public Property sinalnum_ent As Operand
    Public Property codigo_insumo As String
End Class
End Namespace
