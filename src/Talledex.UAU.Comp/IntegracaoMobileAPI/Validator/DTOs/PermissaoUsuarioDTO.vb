' Holds a user's permission check: user, program, permission type, and whether it is granted.
Namespace IntegracaoMobileAPI.Validator.DTOs
    Public Class PermissaoUsuarioDTO
        Public Property Usuario As String
        Public Property Programa As String
        Public Property TipoPermissao As EnumPermissaoUAU
        Public Property TemPermissao As Boolean
    End Class
End Namespace
