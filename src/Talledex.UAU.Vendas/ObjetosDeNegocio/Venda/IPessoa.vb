' Minimal person contract exposing an integer code and a corporate name.
Namespace ObjetosDeNegocio.Venda
Public Interface IPessoa
    Property Codigo As Integer
    Property RazaoSocial As String
End Interface
End Namespace
