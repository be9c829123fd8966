' Request with a single field, the integer cod_prospect, for a person-code lookup.
Namespace UAUApi.Models.Prospect
Public Class RetornaCodPessoaPorCodProspectRequest
    Public Property cod_prospect As Integer
End Class
End Namespace
