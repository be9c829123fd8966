' Request payload carrying only tipos_historico, as one string value.
Namespace UAUApi.Models.Reserva
Public Class ConsultarHistoricoPadraoRequest
    Public Property tipos_historico As String
End Class
End Namespace
