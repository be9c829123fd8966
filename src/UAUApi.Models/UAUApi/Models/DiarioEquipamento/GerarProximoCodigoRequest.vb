' Request that wraps a single Integer codigo, which arrives as 0 when omitted.
Namespace UAUApi.Models.DiarioEquipamento
Public Class GerarProximoCodigoRequest
    Public Property codigo() As Integer
End Class
End Namespace
