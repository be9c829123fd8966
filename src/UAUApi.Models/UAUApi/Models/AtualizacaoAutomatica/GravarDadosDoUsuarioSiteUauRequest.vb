' Plain request record with no logic; the three Boolean flags default to False and num_empresa to
' 0 when the caller does not set them.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.AtualizacaoAutomatica
Public Class GravarDadosDoUsuarioSiteUauRequest
    Public Property email_usuario As String
    Public Property login_site As String
    Public Property senha_site As String
    Public Property login As String
    Public Property num_empresa As Integer
    Public Property novo_usuario As Boolean
    Public Property desvincular_usuario As Boolean
    Public Property alterarusuario_vinculado As Boolean
End Class
End Namespace
