' Request keyed by two Integers, numero_diario and numero_oco, which together name one pairing.
Namespace UAUApi.Models.DiarioObra
Public Class ExcluirOcorrenciaDiarioObraRequest
    Public Property numero_diario() As Integer
    Public Property numero_oco() As Integer
End Class
End Namespace
