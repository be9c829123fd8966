' Request model carrying one string key, with no logic of its own.
Namespace UAUApi.Models.CorEquipamento
Public Class ConsultarInfoDadosPorChaveRequest

    Public Property codigo As String

End Class
End Namespace
