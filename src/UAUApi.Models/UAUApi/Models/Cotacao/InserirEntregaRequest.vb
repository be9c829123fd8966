Namespace UAUApi.Models.Cotacao
''' <summary>
''' Values for an insert request as auto-properties; date_entrega is plain text that is never parsed
''' here, while data_cad is a Date that is Date.MinValue when unset.
''' </summary>
Public Class InserirEntregaRequest
    Public Property empresa As Int32
    Public Property cotacao As Int32
    Public Property cond_pagto As Int32
    Public Property codigo_fornecedor As Int32
    Public Property num_ent As Int32
    Public Property date_entrega As String
    Public Property usr_cad As String
    Public Property data_cad As Date
    Public Property tipo_coment As Byte

End Class

End Namespace
