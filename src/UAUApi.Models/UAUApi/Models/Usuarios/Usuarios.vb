' Flat set of user fields, each an auto-implemented property ending in _usr with no logic. The
' Byte?, Integer? and Date? members stay Nothing when absent, while the non-nullable ones read as
' 0 or False when unset.
Namespace UAUApi.Models.Usuarios
    Public Class Usuarios
        Public Property login_usr As String

        Public Property nome_usr As String

        Public Property senha_usr As String

        ''' <summary>
        ''' A Byte, so values span 0 to 255; editarUsuarioRequest carries its Status as a Boolean
        ''' instead.
        ''' </summary>
        Public Property status_usr As Byte

        Public Property grupo_usr As String

        Public Property codcompradornet_usr As String

        Public Property codtelefonenet_usr As String

        Public Property codloginexpnet_usr As String

        Public Property anexos_usr As Byte?

        Public Property email_usr As String

        Public Property codpes_usr As Integer?

        Public Property representagrupo_usr As Byte?

        Public Property loginsiteuau_usr As String

        Public Property senhasiteuau_usr As String

        Public Property datacad_usr As Date?

        Public Property dataalt_usr As Date?

        Public Property usrcad_usr As String

        Public Property usralt_usr As String

        Public Property usarseguranca_usr As Boolean

        Public Property representadepartamento_usr As Boolean

        Public Property dataloginuau_usr As Date?

        Public Property usuarioad_usr As String

    End Class
End Namespace
