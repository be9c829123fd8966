' Request model with one unvalidated string, estado, which may be Nothing.
Namespace UAUApi.Models.Localidade
Public Class ConsultarUnidadeFederativaRequest
    Public Property estado As String
End Class
End Namespace
