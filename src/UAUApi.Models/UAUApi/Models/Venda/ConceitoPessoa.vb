' Carries a person's numeric code and name, exposing both through IPessoa.
Namespace UAUApi.Models.Venda
    Public Class ConceitoPessoa
        Implements IPessoa

        Public Property Codigo As Integer Implements IPessoa.Codigo
        Public Property RazaoSocial As String Implements IPessoa.RazaoSocial
    End Class
End Namespace
