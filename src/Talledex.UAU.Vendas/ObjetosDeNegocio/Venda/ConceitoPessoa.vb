' Holds a numeric code and a company name as a plain data object, exposed through IPessoa.
Namespace ObjetosDeNegocio.Venda

    Public Class ConceitoPessoa
        Implements IPessoa

        Public Property Codigo As Integer Implements IPessoa.Codigo

        Public Property RazaoSocial As String Implements IPessoa.RazaoSocial

    End Class

End Namespace
