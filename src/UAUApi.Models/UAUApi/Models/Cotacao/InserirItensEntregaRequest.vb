Namespace UAUApi.Models.Cotacao
''' <summary>
''' Values for an insert request as auto-properties; cond_pagto is a Byte, 0 to 255, and the two
''' codes are strings that stay Nothing when unset.
''' </summary>
Public Class InserirItensEntregaRequest

    Public Property empresa As Integer
    Public Property cotacao As Integer
    Public Property cond_pagto As Byte
    Public Property codigo_fornecedor As Integer
    Public Property num_ent As Integer
    Public Property codigo_insumo As String
    Public Property qtde As Double
    Public Property codigo_servico As String

End Class
End Namespace
