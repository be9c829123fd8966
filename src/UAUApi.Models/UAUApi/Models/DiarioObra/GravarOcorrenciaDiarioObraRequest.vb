' Request that combines the numero_diario and numero_oco Integers with a motivo string.
Namespace UAUApi.Models.DiarioObra
Public Class GravarOcorrenciaDiarioObraRequest
    Public Property numero_diario() As Integer
    Public Property numero_oco() As Integer
    Public Property motivo() As String
End Class
End Namespace
