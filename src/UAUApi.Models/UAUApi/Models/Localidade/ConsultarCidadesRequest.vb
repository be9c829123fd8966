' Plain request model of three string filters with no attributes or checks, so each may be
' Nothing.
Namespace UAUApi.Models.Localidade
Public Class ConsultarCidadesRequest
    Public Property estado As String
    Public Property cidade As String
    Public Property nacao As String

End Class
End Namespace
