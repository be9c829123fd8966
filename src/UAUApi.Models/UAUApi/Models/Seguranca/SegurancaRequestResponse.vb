' Permission codes are powers of two from 1 to 64, with -1 for no value assigned. The login method
' is UsuarioUAU 0 or UsuarioAD 1.
Namespace UAUApi.Models.Seguranca
    Public Enum EnumPermissaoUAU
        ''' <summary>
        ''' Declared first but explicitly -1, so declaration order does not change any code.
        ''' </summary>
        SemValorAtribuido = -1
        SemAcesso = 1
        Consulta = 2
        Emissao = 4
        Inclusao = 8
        Alteracao = 16
        Exclusao = 32
        Autorizacao_Aprovacao = 64
    End Enum

    Public Enum MetodoLogin
        UsuarioUAU
        UsuarioAD
    End Enum
End Namespace
