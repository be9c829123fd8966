' Request that carries only an Integer numero_diario, which is 0 when omitted.
Namespace UAUApi.Models.DiarioObra
Public Class ExcluirTodasOcorrenciasDiarioRequest
    Public Property numero_diario() As Integer
End Class
End Namespace
