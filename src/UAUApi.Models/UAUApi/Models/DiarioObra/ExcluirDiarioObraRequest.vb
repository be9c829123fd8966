' Request that carries a single Integer numero, which defaults to 0.
Namespace UAUApi.Models.DiarioObra
Public Class ExcluirDiarioObraRequest
    Public Property numero() As Integer
End Class
End Namespace
