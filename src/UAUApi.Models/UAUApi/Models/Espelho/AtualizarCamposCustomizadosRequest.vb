' Nested request body: the root wraps one CamposCustom, which holds a list of identifier records
' (ListChavesUnid) and a list of field name and value text pairs (ListValoresUnid). No validator
' is attached, so any level, including either list, is Nothing when omitted.
Namespace UAUApi.Models.Espelho
    Public Class AtualizarCamposCustomizadosRequest

        Public Property campos_custom As CamposCustom

    End Class

    Public Class CamposCustom
        Public Property ListChavesUnid As List(Of ListChavesUnid)
        Public Property ListValoresUnid As List(Of ListValoresUnid)
    End Class

    Public Class ListChavesUnid
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Produto As Integer
        Public Property CodPerson As Integer
    End Class

    Public Class ListValoresUnid
        Public Property CampoCustom As String
        Public Property CampoCustomValor As String
    End Class

End Namespace
