' Request for reserve-control data, given by company, product and person codes and a status
' string.
Namespace UAUApi.Models.Reserva
Public Class ConsultarDadosControleReservaRequest
    Public Property empresa As Integer
    Public Property cod_produto As Integer
    Public Property cod_person As Integer
    Public Property status As String
End Class
End Namespace
