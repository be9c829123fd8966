' Request data holding a Boolean flag and a day count, with no defaults or checks.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarPessoasInadimplentesUAURequest

    Public Property parcelasnao_conciliadas As Boolean

    Public Property qtd_dias As Integer

End Class
End Namespace
