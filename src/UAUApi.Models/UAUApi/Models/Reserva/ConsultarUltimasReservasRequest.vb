' Request payload of empresa, cod_produto, num_person and qtd_consecutiva, all of them integers.
Namespace UAUApi.Models.Reserva
Public Class ConsultarUltimasReservasRequest
    Public Property empresa As Integer
    Public Property cod_produto As Integer
    Public Property num_person As Integer
    Public Property qtd_consecutiva As Integer
End Class
End Namespace
