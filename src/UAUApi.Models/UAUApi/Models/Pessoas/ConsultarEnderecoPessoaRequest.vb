' Request data holding a person code and a second integer, with no validation or behavior of its
' own.
Namespace UAUApi.Models.Pessoas
Public Class ConsultarEnderecoPessoaRequest
    Public Property codigo_pessoa As Integer
    Public Property tipo_pend As Integer
End Class
End Namespace
