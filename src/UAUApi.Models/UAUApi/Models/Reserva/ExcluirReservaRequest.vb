' Request payload holding empresa, obra, num_proposta, cod_produto, cod_person and cod_reserva,
' all integers except obra.
Namespace UAUApi.Models.Reserva
Public Class ExcluirReservaRequest
    Public Property empresa As Integer
    Public Property obra As String
    Public Property num_proposta As Integer
    Public Property cod_produto As Integer
    Public Property cod_person As Integer
    Public Property cod_reserva As Integer

End Class
End Namespace
