' Request payload with empresa as a Short, plus num_prod, num_per and vendedor as integers.
Namespace UAUApi.Models.Reserva
Public Class ConsultarReservaVendedorRequest
    Public Property empresa As Short
    Public Property num_prod As Integer
    Public Property num_per As Integer
    Public Property vendedor As Integer
End Class
End Namespace
