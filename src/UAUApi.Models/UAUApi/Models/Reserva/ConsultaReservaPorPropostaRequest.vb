' Plain request payload identifying a proposal by empresa, obra and num_proposta.
Namespace UAUApi.Models.Reserva
Public Class ConsultaReservaPorPropostaRequest

    Public Property empresa As Integer
    Public Property obra As String
    Public Property num_proposta As Integer

End Class
End Namespace
