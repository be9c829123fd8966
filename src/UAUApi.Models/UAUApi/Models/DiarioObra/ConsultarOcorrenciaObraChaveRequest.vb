' Request that carries only an Integer num_oco, which reads as 0 when absent.
Namespace UAUApi.Models.DiarioObra
Public Class ConsultarOcorrenciaObraChaveRequest
    Public Property num_oco() As Integer
End Class
End Namespace
