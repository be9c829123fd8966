' Advanced person-search input: nome, email, cpf, endereco, cidade, uf and criterio, all plain
' strings with no validation attached.
Namespace UAUApi.Models.Pessoas
Public Class BuscaAvancadaPesRequest

    Public Property nome As String
    Public Property email As String
    Public Property cpf As String
    Public Property endereco As String
    Public Property cidade As String
    Public Property uf As String
    Public Property criterio As String

End Class
End Namespace
