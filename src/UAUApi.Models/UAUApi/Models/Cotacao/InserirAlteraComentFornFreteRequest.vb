' Settable data holder of seventeen values with no validation or conversion; unset numbers stay 0
' and unset strings stay Nothing.
Namespace UAUApi.Models.Cotacao
Public Class InserirAlteraComentFornFreteRequest
    Public Property empresa As Integer
    Public Property codigo_fornecedor As Integer
    Public Property cotacao As Integer
    Public Property cond_pagto As Byte
    Public Property tipo_coment As Byte
    Public Property efet_pgto_parc As Integer
    ''' <summary>
    ''' Kept as a String, so no date format is checked here; whatever text the caller sets passes
    ''' through unchanged.
    ''' </summary>
    Public Property dtvenc_ini As String
    ''' <summary>
    ''' qtde_parc and intev_parc are Double, so this type accepts fractional values for them.
    ''' </summary>
    Public Property qtde_parc As Double
    Public Property intev_parc As Double
    Public Property obs_pgto As String
    Public Property obs_entrega As String
    Public Property tipo_pgto As Integer
    Public Property tem_frete As Integer
    Public Property diaini_venc As Integer
    Public Property freteqtde_ent As Integer
    Public Property interv_ent As Integer
    Public Property diasEntrega As Integer
End Class
End Namespace
