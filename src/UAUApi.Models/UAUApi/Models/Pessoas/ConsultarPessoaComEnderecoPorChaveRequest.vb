' Input holding the person code for a lookup of a person with address.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoaComEnderecoPorChaveRequest

    Public Property codigo_pessoa As Integer

End Class
End Namespace
