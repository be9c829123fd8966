' Plain data holder with no logic; its cond_pagto is an Integer, whereas BuscarItensCotacaoRequest
' types it as Byte.
Namespace UAUApi.Models.Cotacao
    Public Class BuscarParcelaCotRequest
        Property num_cot As Integer
        Property empresa As Integer
        Property cond_pagto As Integer
        Property cod_forn As Integer
        Property num_ent As Integer
        Property num_parc As Integer
        Property sinalnum_parc As Operand
    End Class
End Namespace
