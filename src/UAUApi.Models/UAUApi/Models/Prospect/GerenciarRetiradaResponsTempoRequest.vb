' Request whose only field is the usr_cad user string.
Namespace UAUApi.Models.Prospect
Public Class GerenciarRetiradaResponsTempoRequest
    Public Property usr_cad As String
End Class
End Namespace
