' Pending-user lookup input keyed by cod_cliente and login, both strings.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarUsuarioPendenteUauWebPorChaveRequest

    Public Property cod_cliente As String
    Public Property login As String

End Class
End Namespace
