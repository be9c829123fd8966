' Input naming a pending web user to delete, by codigo_pessoa and login.
Namespace UAUApi.Models.Pessoas
Public Class ExcluirUsuarioPendenteUauWebPorChaveRequest
    Public Property codigo_pessoa As String
    Public Property login As String

End Class
End Namespace
