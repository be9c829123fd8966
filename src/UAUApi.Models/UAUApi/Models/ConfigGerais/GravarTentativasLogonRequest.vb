' Request carrying a user and a logon attempt count, limited to 0–255 by Byte.
Option Strict On
Option Explicit On

Namespace UAUApi.Models.ConfigGerais
    Public Class GravarTentativasLogonRequest
        Public Property usuario() As String
        Public Property num_tentativas As Byte
    End Class
End Namespace
