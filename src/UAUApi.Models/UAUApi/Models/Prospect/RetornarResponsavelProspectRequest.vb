' Request with a single field, the integer cod_prospect, for a lookup of the responsible person.
Namespace UAUApi.Models.Prospect
Public Class RetornarResponsavelProspectRequest
    Public Property cod_prospect As Integer
End Class
End Namespace
