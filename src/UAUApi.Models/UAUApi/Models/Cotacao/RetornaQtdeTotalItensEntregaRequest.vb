' Plain data holder with no logic. Here sinalnum_ent is a String, whereas BuscarParcelaCotRequest
' uses an Operand for sinalnum_parc.
Namespace UAUApi.Models.Cotacao
    Public Class RetornaQtdeTotalItensEntregaRequest
        Property empresa As Integer
        Property codigo_fornecedor As Integer
        Property cotacao As Integer
        Property cond_pagto As Byte
        Property codigo_insumo As String
        Property num_ent As Integer
        Property sinalnum_ent As String
    End Class
End Namespace
