' Input holding one person code as the key for a lookup.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoasPorChaveRequest

    Public Property codigo_pessoa As Integer

End Class
End Namespace
