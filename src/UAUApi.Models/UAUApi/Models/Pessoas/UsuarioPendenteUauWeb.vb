' Plain data holder for a person code, a login, a password and a request date.
Namespace UAUApi.Models.Pessoas
Public Class UsuarioPendenteUauWeb

    Public Property codpes_upweb As Integer

    Public Property login_upweb As String

    Public Property senha_upweb As String

    Public Property datasoliccad_upweb As DateTime

End Class
End Namespace
