' Request that pairs an Integer numero with an Integer status_diario.
Namespace UAUApi.Models.DiarioObra
Public Class AtualizarDiarioObraRequest
    Public Property numero() As Integer
    Public Property status_diario() As Integer
End Class
End Namespace
