' Five string properties with no logic; each is Nothing until set, so callers must handle missing
' values.
Namespace UAUApi.Models.Cotacao
Public Class DadosFaturamento
    Public Property Obra As String
    Public Property CNPJFaturamento As String
    Public Property razaoSocialFaturamento As String
    Public Property inscricaoMunicipalFaturamento As String
    Public Property inscricaoEstadualFaturamento As String
End Class
End Namespace
