' Four small lookup inputs keyed by login: three carry a loginportal string and one a
' login_usuario string.
Namespace UAUApi.Models.Pessoas
Public Class BuscaPessoaPorLoginRequest

    Public Property loginportal As String

End Class


Public Class BuscaPessoaComEnderecoPorLoginRequest
    Public Property loginportal As String
End Class


Public Class BuscaPessoaPorLoginUsuarioRequest
    Public Property login_usuario As String
End Class
Public Class BuscaCodigoPessoaPorLoginRequest

    Public Property loginportal As String

End Class
End Namespace
