' Plain request record carrying a login and an email, with no logic.
Option Explicit On
Option Infer Off
Option Strict On

Namespace UAUApi.Models.AtualizacaoAutomatica
Public Class VerificaEmailDuplicadoRequest
    Public Property login As String
    Public Property email As String
End Class
End Namespace
