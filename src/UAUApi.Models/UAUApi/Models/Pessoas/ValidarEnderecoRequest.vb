' Address fields to validate: logradouro, numero_endereco, bairro, cidade and complemento, all
' plain strings.
Namespace UAUApi.Models.Pessoas
Public Class ValidarEnderecoRequest
    Public Property logradouro As String

    Public Property numero_endereco As String

    Public Property bairro As String

    Public Property cidade As String

    Public Property complemento As String

End Class
End Namespace
