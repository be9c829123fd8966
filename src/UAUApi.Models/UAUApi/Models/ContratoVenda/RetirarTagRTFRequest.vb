' Request that holds one string, texto, which stays Nothing until it is assigned.
Namespace UAUApi.Models.ContratoVenda

    Public Class RetirarTagRTFRequest
        Property texto As String
    End Class

End Namespace
