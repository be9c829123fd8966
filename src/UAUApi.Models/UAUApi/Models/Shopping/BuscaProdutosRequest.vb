' Holds the user, user type and person code sent with a product search.
Namespace UAUApi.Models.Shopping
Public Class BuscaProdutosRequest

    Public Property usuario As String
    Public Property tipo_usuario As Integer
    Public Property codigo_pessoa As Integer

End Class
End Namespace
