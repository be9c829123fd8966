' Input holding the single person code used as the lookup key.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoaPorChaveRequest

    Public Property codigo_pessoa As Integer

End Class
End Namespace
