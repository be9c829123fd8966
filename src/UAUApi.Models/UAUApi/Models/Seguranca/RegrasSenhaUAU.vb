' Carries one set of password rules: minimum length, strong-password flag, history count, expiry
' days, inactivation, login method and domain. Every field except num_rgrshuau,
' metodologin_rgrshuau and dominioad_rgrshuau is a nullable value, so an unset rule comes through
' as Nothing.
Namespace UAUApi.Models.Seguranca
    Public Class RegrasSenhaUAU
        Public Property num_rgrshuau As Byte
        Public Property tamanhominimo_rgrshuau As Byte?
        Public Property senhaforte_rgrshuau As Boolean?
        Public Property qtdehistorico_rgrshuau As Byte?
        Public Property diasexpiracao_rgrshuau As Byte?
        Public Property inativarusuario_rgrshuau As Boolean?
        Public Property metodologin_rgrshuau As Byte
        Public Property dominioad_rgrshuau As String
        Public Property loginautomatico_rgrshuau As Boolean?
    End Class
End Namespace
