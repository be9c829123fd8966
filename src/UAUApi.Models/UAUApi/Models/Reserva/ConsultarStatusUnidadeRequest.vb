' Request payload of three integers: empresa, cod_produto and cod_person.
Namespace UAUApi.Models.Reserva
Public Class ConsultarStatusUnidadeRequest

    Public Property empresa As Integer
    Public Property cod_produto As Integer
    Public Property cod_person As Integer
End Class
End Namespace
