' Request for one reservation, identified by company, product, person and reservation codes
' together.
Namespace UAUApi.Models.Reserva
Public Class ConsultarReservaPorCodigoRequest
    Public Property empresa As Integer
    Public Property cod_produto As Integer
    Public Property cod_person As Integer
    Public Property cod_reserva As Integer
End Class
End Namespace
