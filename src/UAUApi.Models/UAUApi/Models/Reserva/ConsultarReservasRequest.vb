' Request listing reservations for a company, product and person, with a status string.
Namespace UAUApi.Models.Reserva
Public Class ConsultarReservasRequest
    Public Property empresa As Integer
    Public Property cod_produto As Integer
    Public Property cod_person As Integer
    Public Property status As String
End Class
End Namespace
