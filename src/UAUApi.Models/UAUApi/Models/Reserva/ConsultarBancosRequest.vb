' Request for querying banks, carrying a user and a company string.
Namespace UAUApi.Models.Reserva
Public Class ConsultarBancosRequest
    Public Property usuario As String
    Public Property empresas As String
End Class
End Namespace
